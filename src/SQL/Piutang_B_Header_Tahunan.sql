CREATE VIEW Piutang_B_Header_Tahunan AS
SELECT No_Rek, CAST(strftime('%Y', Tgl_Bayar) AS INTEGER) AS Tahun, SUM(Pokok) AS Pokok, SUM(Bunga) AS Bunga,
       SUM(Denda) AS Denda, SUM(Jumlah) AS Jumlah
FROM PIUTANG_B_Header
GROUP BY No_Rek, CAST(strftime('%Y', Tgl_Bayar) AS INTEGER)
