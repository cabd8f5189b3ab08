CREATE VIEW Administrasi_Kredit_Q AS
SELECT A.No_Reg, A.No_ID, C.Nama_Nasabah, C.Alamat, A.Tanggal, A.Jenis AS Kode_Jenis, J.Jenis, A.Pinjaman, A.Bunga, A.JW,
       A.Jaminan, A.Keterangan, A.User_ID, A.Adm, A.Materai, A.Tab_Wajib, A.Realisasi, A.Sektor, A.Alokasi, A.Notaris, A.Asuransi
FROM Administrasi_Kredit A
LEFT JOIN TBLNasabah C ON C.No_ID = A.No_ID
LEFT JOIN PIUTANG_B_Jenis J ON J.Kode = A.Jenis
