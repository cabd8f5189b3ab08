CREATE VIEW CEK_TBB AS
SELECT T.No_Trx, T.No_Rek, T.Tgl_Trx, T.Debet, T.Kredit
FROM TBB_Transaksi T
WHERE NOT EXISTS (SELECT * FROM TBB_Nasabah N WHERE N.No_Rek = T.No_Rek)
