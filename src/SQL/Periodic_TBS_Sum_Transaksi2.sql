CREATE VIEW Periodic_TBS_Sum_Transaksi2 AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit, SUM(Kredit) - SUM(Debet) AS Saldo
FROM TBS_Transaksi_Periodic2
GROUP BY No_Rek
