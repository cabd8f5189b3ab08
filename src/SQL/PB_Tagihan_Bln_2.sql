CREATE VIEW PB_Tagihan_Bln_2 AS
SELECT No_Rek, Nama_Nasabah, Pinjaman, Bunga, Sisa, No_Angs, Pokok_Rp, Bunga_Rp, Denda, Pokok_Rp + Bunga_Rp + Denda AS Jumlah,
       Bulan, Tgl_Angs
FROM (SELECT T.No_Rek, C.Nama_Nasabah, T.Pinjaman, T.Bunga, T.Sisa, T.Angsuran_Bayar + 1 AS No_Angs,
             CASE WHEN T.Bulan * T.Pokok_Angs > T.Sisa THEN T.Sisa ELSE T.Bulan * T.Pokok_Angs END AS Pokok_Rp,
             T.Bulan * T.Bunga_Angs AS Bunga_Rp,
             CASE WHEN T.Bulan > 1 THEN ROUND(S.PB_Denda / 100.0 * (T.Bulan - 1) * (T.Pokok_Angs + T.Bunga_Angs), 0) ELSE 0 END AS Denda,
             T.Bulan, date(T.Realisasi, '+' || (T.Angsuran_Bayar + 1) || ' months') AS Tgl_Angs
      FROM PB_Tagihan_Bln_1 T
      LEFT JOIN TBLNasabah C ON C.No_ID = T.No_ID
      CROSS JOIN My_Setting S) X
