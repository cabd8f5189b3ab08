SELECT M.Periode, M.No_Rek, M.Nama_Nasabah, M.No_Angs, M.Jml_Bulan, M.Pokok, M.Bunga, M.Denda, M.Jumlah AS Tagihan,
       COALESCE(SUM(H.Jumlah), 0) AS Pembayaran, M.Jumlah - COALESCE(SUM(H.Jumlah), 0) AS Tunggakan
FROM PB_Multi_Payment M
LEFT JOIN PIUTANG_B_Header H ON H.No_Rek = M.No_Rek AND H.No_Angsuran >= M.No_Angs AND H.No_Angsuran < M.No_Angs + M.Jml_Bulan
GROUP BY M.Periode, M.No_Rek, M.Nama_Nasabah, M.No_Angs, M.Jml_Bulan, M.Pokok, M.Bunga, M.Denda, M.Jumlah
ORDER BY M.Periode, M.No_Rek
