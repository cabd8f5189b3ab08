CREATE VIEW Anggota_Jasa_Tahunan_Q AS
SELECT P.NoAnggota, CAST(strftime('%Y', H.Tgl_Bayar) AS INTEGER) AS Tahun, SUM(H.Bunga) AS Jasa
FROM PIUTANG_B_Header H
INNER JOIN PIUTANG_B_Nasabah P ON P.No_Rek = H.No_Rek
WHERE P.NoAnggota <> 0
GROUP BY P.NoAnggota, CAST(strftime('%Y', H.Tgl_Bayar) AS INTEGER)
