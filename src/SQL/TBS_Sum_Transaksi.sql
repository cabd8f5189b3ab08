CREATE VIEW TBS_Sum_Transaksi AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit, SUM(Kredit) - SUM(Debet) AS Saldo
FROM TBS_Transaksi
GROUP BY No_Rek
