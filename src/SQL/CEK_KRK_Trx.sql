CREATE VIEW CEK_KRK_Trx AS
SELECT T.No_Trx, T.No_Rek, T.Tgl_Trx, T.Debet, T.Kredit
FROM KRK_Transaksi T
WHERE NOT EXISTS (SELECT * FROM KRK_Nasabah N WHERE N.No_Rek = T.No_Rek)
