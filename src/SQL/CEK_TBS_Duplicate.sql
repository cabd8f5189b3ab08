CREATE VIEW CEK_TBS_Duplicate AS
SELECT No_Rek, Tgl_Trx, Kode_Trx, Debet, Kredit, COUNT(No_Trx) AS Jumlah
FROM TBS_Transaksi
GROUP BY No_Rek, Tgl_Trx, Kode_Trx, Debet, Kredit
HAVING COUNT(No_Trx) > 1
