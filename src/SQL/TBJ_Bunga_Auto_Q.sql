CREATE VIEW TBJ_Bunga_Auto_Q AS
SELECT B.No_Trx, B.No_Rek, C.Nama_Nasabah, B.Tgl_Trx, B.Bunga, B.Pajak, B.Bunga - COALESCE(B.Pajak, 0) AS Jumlah,
       B.TBS_Rek, B.TBS_Trx, B.Jurnal_ID, B.User_ID
FROM TBJ_Bunga_Auto B
LEFT JOIN TBJ_Nasabah N ON N.No_Rek = B.No_Rek
LEFT JOIN TBLNasabah C ON C.No_ID = N.No_ID
