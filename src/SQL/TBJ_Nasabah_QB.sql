CREATE VIEW TBJ_Nasabah_QB AS
SELECT B.No_Rek, B.No_ID, C.Nama_Nasabah, C.Alamat, B.Suku_Bunga, B.Tahunan, B.Tgl_Simpan, B.JW, B.JT,
       B.Simpanan, B.Penarikan, B.Simpanan - B.Penarikan AS Sisa, B.TBS_Rek, B.Jurnal_ID, B.Data_Lama,
       B.Auto_Perpanjang, B.Pajak_Bunga, B.Kas_ID, C.Telephone
FROM TBJ_Nasabah_QB1 B
LEFT JOIN TBLNasabah C ON C.No_ID = B.No_ID
