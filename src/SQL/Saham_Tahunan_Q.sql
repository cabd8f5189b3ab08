CREATE VIEW Saham_Tahunan_Q AS
SELECT B.NoAnggota, A.Nama, B.Tahun, SUM(B.SP) AS SP, SUM(B.SW) AS SW, SUM(B.SS) AS SS,
       SUM(B.SP + B.SW + B.SS) AS Jumlah
FROM Saham_Bulanan B
LEFT JOIN Anggota_Daftar A ON A.NoAnggota = B.NoAnggota
GROUP BY B.NoAnggota, A.Nama, B.Tahun
