CREATE VIEW Periodic_Piutang_B_Nasabah_Q AS
SELECT P.No_Rek, P.No_ID, C.Nama_Nasabah, C.Alamat, P.NoAnggota, J.Jenis, P.Realisasi, P.JW, P.JT, P.Pinjaman, P.Bunga,
       P.Angsuran, S.Pokok, S.Sisa, CASE WHEN S.Sisa > 0 THEN 1 ELSE 0 END AS Status, P.Kolektor
FROM PIUTANG_B_Nasabah P
LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
LEFT JOIN PIUTANG_B_Jenis J ON J.Kode = P.Jenis
LEFT JOIN Periodic_Piutang_B_Sisa S ON S.No_Rek = P.No_Rek
