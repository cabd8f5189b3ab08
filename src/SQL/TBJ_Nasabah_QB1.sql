CREATE VIEW TBJ_Nasabah_QB1 AS
SELECT N.No_Rek, N.No_ID, N.Suku_Bunga, N.Tahunan, N.Tgl_Simpan, N.JW,
       date(N.Tgl_Simpan, '+' || N.JW || ' months') AS JT,
       N.Simpanan, COALESCE(B.Penarikan, 0) AS Penarikan, N.TBS_Rek, N.Jurnal_ID, N.Data_Lama,
       N.Auto_Perpanjang, N.Pajak_Bunga, N.Kas_ID
FROM TBJ_Nasabah N
LEFT JOIN TBJ_Nasabah_QB2 B ON B.No_Rek = N.No_Rek
