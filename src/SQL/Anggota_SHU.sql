CREATE VIEW Anggota_SHU AS
SELECT A.NoAnggota, Y.Tahun, A.Nama,
       (SELECT COALESCE(SUM(S.SP), 0) FROM Anggota_Simpanan S
         WHERE S.NoAnggota = A.NoAnggota AND CAST(strftime('%Y', S.TglTrx) AS INTEGER) <= Y.Tahun) AS SP,
       (SELECT COALESCE(SUM(S.SW), 0) FROM Anggota_Simpanan S
         WHERE S.NoAnggota = A.NoAnggota AND CAST(strftime('%Y', S.TglTrx) AS INTEGER) <= Y.Tahun) AS SW,
       (SELECT COALESCE(SUM(S.SP + S.SW), 0) FROM Anggota_Simpanan S
         WHERE S.NoAnggota = A.NoAnggota AND CAST(strftime('%Y', S.TglTrx) AS INTEGER) <= Y.Tahun) AS Jumlah,
       (SELECT COALESCE(SUM(J.Jasa), 0) FROM Anggota_Jasa_Tahunan_Q J
         WHERE J.NoAnggota = A.NoAnggota AND J.Tahun = Y.Tahun) AS Jasa
FROM Anggota_Daftar A,
     (SELECT CAST(strftime('%Y', TglTrx) AS INTEGER) AS Tahun FROM Anggota_Simpanan
      UNION SELECT Tahun FROM Anggota_Jasa_Tahunan_Q) Y
WHERE A.NoAnggota <> 0
