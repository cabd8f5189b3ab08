CREATE VIEW KRK_Sum_Transaksi AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit, SUM(Debet) - SUM(Kredit) AS Saldo
FROM KRK_Transaksi
GROUP BY No_Rek
