CREATE VIEW PIUTANG_B_Tunggakan_Bln_1 AS
SELECT No_Rek, No_ID, Jenis, Realisasi, JW, Pinjaman, Bunga, Angsuran, Sisa, Angsuran_Bayar,
       CASE WHEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) > Angsuran_Bayar
            THEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) - Angsuran_Bayar ELSE 0 END AS Bulan,
       CASE WHEN Jenis LIKE '%Menetap%' THEN ROUND(Pinjaman * Bunga / 100.0, 0) ELSE ROUND(Sisa * Bunga / 100.0, 0) END AS Bunga_Angs,
       CASE WHEN Jenis = 'Anuitas' THEN Angsuran - ROUND(Sisa * Bunga / 100.0, 0) ELSE ROUND(Pinjaman * 1.0 / JW, 0) END AS Pokok_Angs
FROM PIUTANG_B_Tunggakan_Bln
