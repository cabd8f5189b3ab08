CREATE VIEW TBS_SMS AS
SELECT T.No_Trx, T.No_Rek, C.Nama_Nasabah, C.Telephone, C.TelegramID, T.Tgl_Trx, T.Kode_Trx, J.Jenis,
       T.Debet, T.Kredit, T.Saldo, T.Keterangan
FROM TBS_Transaksi T
INNER JOIN TBS_Nasabah N ON N.No_Rek = T.No_Rek
INNER JOIN TBLNasabah C ON C.No_ID = N.No_ID
LEFT JOIN TBS_Jenis_Trx J ON J.Kode = T.Kode_Trx
