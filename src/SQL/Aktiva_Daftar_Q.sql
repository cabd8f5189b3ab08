CREATE VIEW Aktiva_Daftar_Q AS
SELECT D.Kode, D.Nama, D.Jenis, D.Tgl_Perolehan, D.Harga_Perolehan, D.Umur, D.Nilai_Residu, D.Aktif,
       COALESCE(P.Penyusutan, 0) AS Akumulasi_Penyusutan, D.Harga_Perolehan - COALESCE(P.Penyusutan, 0) AS Nilai_Buku,
       J.AkunHargaPerolehan, J.AkunPenyusutan, J.AkunBiaya
FROM Aktiva_Daftar D
LEFT JOIN Aktiva_Jenis J ON J.Jenis = D.Jenis
LEFT JOIN (SELECT Kode, SUM(Nominal) AS Penyusutan FROM Aktiva_Penyusutan GROUP BY Kode) P ON P.Kode = D.Kode
