CREATE VIEW TBS_Bunga_Bulanan1 AS
SELECT Q.No_Rek, Q.Saldo - COALESCE(SUM(T.Kredit - T.Debet), 0) AS Saldo_Bulan_Lalu, MIN(T.Saldo) AS Saldo_Min_Trx
FROM TBS_Nasabah_Q_T Q
LEFT JOIN TBS_Transaksi T ON T.No_Rek = Q.No_Rek AND T.Tgl_Trx >= date('now', 'localtime', 'start of month')
GROUP BY Q.No_Rek, Q.Saldo
