CREATE VIEW Anggota_Daftar_Q_Periodic AS
SELECT A.NoAnggota, A.Nama, A.Alamat, A.TglRegistrasi, S.TglTrx, S.NoTrx, S.SP, S.SW, S.SS
FROM Anggota_Daftar A
INNER JOIN Anggota_Simpanan S ON S.NoAnggota = A.NoAnggota
