CREATE VIEW Anggota_Simpanan_Q AS
SELECT S.NoTrx, S.TglTrx, S.SP, S.SW, S.SS, S.NoAnggota, A.Nama, S.Jurnal_ID
FROM Anggota_Simpanan S
LEFT JOIN Anggota_Daftar A ON A.NoAnggota = S.NoAnggota
