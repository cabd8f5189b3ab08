CREATE VIEW Anggota_Daftar_Q AS
SELECT A.NoAnggota, A.Nama, A.Alamat, A.Kota, A.Pekerjaan, A.Telephone, A.TglRegistrasi, A.No_ID, A.Jenis,
       COALESCE(S.SP, 0) AS SP, COALESCE(S.SW, 0) AS SW, COALESCE(S.SS, 0) AS SS,
       COALESCE(S.SP, 0) + COALESCE(S.SW, 0) + COALESCE(S.SS, 0) AS Jumlah
FROM Anggota_Daftar A
LEFT JOIN (SELECT NoAnggota, SUM(SP) AS SP, SUM(SW) AS SW, SUM(SS) AS SS FROM Anggota_Simpanan GROUP BY NoAnggota) S ON S.NoAnggota = A.NoAnggota
