CREATE VIEW PIUTANG_B_Header_Q AS
SELECT H.No_Trx, H.No_Rek, C.Nama_Nasabah, H.No_Angsuran, H.Tgl_Bayar, H.Tgl_Angsuran, H.Pokok, H.Bunga, H.Denda,
       H.Jumlah, H.Jurnal_ID, H.Keterangan, H.User_ID, H.TBS_ID, H.Kas_ID
FROM PIUTANG_B_Header H
LEFT JOIN PIUTANG_B_Nasabah P ON P.No_Rek = H.No_Rek
LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
