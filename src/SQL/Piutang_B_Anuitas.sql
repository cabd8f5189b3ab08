CREATE VIEW Piutang_B_Anuitas AS
SELECT P.No_Rek, P.No_ID, P.Realisasi, P.JW, P.Pinjaman, P.Bunga, P.Angsuran,
       ROUND(P.Pinjaman * P.Bunga / 100.0, 0) AS Bunga_Awal, P.Angsuran - ROUND(P.Pinjaman * P.Bunga / 100.0, 0) AS Pokok_Awal
FROM PIUTANG_B_Nasabah P
INNER JOIN PIUTANG_B_Jenis J ON J.Kode = P.Jenis
WHERE J.Jenis = 'Anuitas'
