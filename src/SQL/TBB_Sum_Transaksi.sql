CREATE VIEW TBB_Sum_Transaksi AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit, SUM(Kredit) - SUM(Debet) AS Saldo
FROM TBB_Transaksi
GROUP BY No_Rek
