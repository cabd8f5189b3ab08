CREATE VIEW TBB_Transaksi_Bulanan AS
SELECT No_Rek, CAST(strftime('%Y', Tgl_Trx) AS INTEGER) AS Tahun, CAST(strftime('%m', Tgl_Trx) AS INTEGER) AS Bulan,
       SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
FROM TBB_Transaksi
GROUP BY No_Rek, CAST(strftime('%Y', Tgl_Trx) AS INTEGER), CAST(strftime('%m', Tgl_Trx) AS INTEGER)
