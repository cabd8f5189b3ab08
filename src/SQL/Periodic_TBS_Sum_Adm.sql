CREATE VIEW Periodic_TBS_Sum_Adm AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
FROM TBS_Transaksi_Periodic2
WHERE Kode_Trx = '4002'
GROUP BY No_Rek
