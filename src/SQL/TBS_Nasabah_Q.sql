CREATE VIEW TBS_Nasabah_Q AS
SELECT N.No_Rek, N.No_ID, C.Nama_Nasabah, C.Alamat, C.Telephone, N.Jenis, N.Suku_Bunga,
       COALESCE(N.Saldo_Awal, 0) + COALESCE(T.Kredit, 0) - COALESCE(T.Debet, 0) AS Saldo,
       N.Aktif, N.Kolektor, N.Pengendapan, N.Saldo_Min_Bunga, N.Pajak_Bunga, N.Potongan_Bulanan,
       N.Adm, N.Jurnal_ID, C.TelegramID
FROM TBS_Nasabah N
LEFT JOIN TBLNasabah C ON C.No_ID = N.No_ID
LEFT JOIN (SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit FROM TBS_Transaksi GROUP BY No_Rek) T ON T.No_Rek = N.No_Rek
