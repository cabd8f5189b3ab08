CREATE VIEW Periodic_TBS_Sum_Trx AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
FROM TBS_Transaksi_Periodic2
WHERE Kode_Trx NOT IN ('4001', '4002', '4003')
GROUP BY No_Rek
