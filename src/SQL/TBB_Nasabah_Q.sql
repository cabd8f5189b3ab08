CREATE VIEW TBB_Nasabah_Q AS
SELECT N.No_Rek, N.No_ID, C.Nama_Nasabah, C.Alamat, N.Jenis, N.Suku_Bunga, N.Premi, N.Tgl_Buka, N.JW, N.JT,
       N.Saldo_Awal, N.Aktif, N.Kolektor, N.TBS_Rek,
       COALESCE(N.Saldo_Awal, 0) + COALESCE(T.Kredit, 0) - COALESCE(T.Debet, 0) AS Saldo,
       N.Jurnal_ID, N.Kas_ID, N.Bunga_B1, C.Telephone
FROM TBB_Nasabah N
LEFT JOIN TBLNasabah C ON C.No_ID = N.No_ID
LEFT JOIN (SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit FROM TBB_Transaksi GROUP BY No_Rek) T ON T.No_Rek = N.No_Rek
