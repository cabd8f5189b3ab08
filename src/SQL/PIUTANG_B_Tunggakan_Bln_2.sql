CREATE VIEW PIUTANG_B_Tunggakan_Bln_2 AS
SELECT No_Rek, Nama_Nasabah, Jenis, Pinjaman, Bunga, Sisa, Bulan, Pokok_Rp, Bunga_Rp, Denda, Pokok_Rp + Bunga_Rp + Denda AS Jumlah
FROM (SELECT T.No_Rek, C.Nama_Nasabah, T.Jenis, T.Pinjaman, T.Bunga, T.Sisa, T.Bulan,
             CASE WHEN T.Bulan * T.Pokok_Angs > T.Sisa THEN T.Sisa ELSE T.Bulan * T.Pokok_Angs END AS Pokok_Rp,
             T.Bulan * T.Bunga_Angs AS Bunga_Rp,
             ROUND(S.PB_Denda / 100.0 * T.Bulan * (T.Pokok_Angs + T.Bunga_Angs), 0) AS Denda
      FROM PIUTANG_B_Tunggakan_Bln_1 T
      LEFT JOIN TBLNasabah C ON C.No_ID = T.No_ID
      CROSS JOIN My_Setting S
      WHERE T.Bulan > 0) X
