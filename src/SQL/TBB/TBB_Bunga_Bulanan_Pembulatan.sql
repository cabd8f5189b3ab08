CREATE VIEW TBB_Bunga_Bulanan AS
SELECT Q.No_Rek, Q.Nama_Nasabah, Q.Saldo, Q.Suku_Bunga,
       CAST(Q.Saldo * Q.Suku_Bunga / 100.0 / S.Pembulatan AS INTEGER) * S.Pembulatan AS Bunga,
       Q.Tgl_Buka, Q.JT, Q.Jenis, Q.TBS_Rek
FROM TBB_Nasabah_Q Q
CROSS JOIN My_Setting S
WHERE Q.Aktif = 1
