CREATE VIEW TBS_Max_Transaksi AS
SELECT DISTINCT T.No_Rek, T.Tgl_Trx AS Last_Trx
FROM TBS_Transaksi T
WHERE T.Tgl_Trx = (SELECT MAX(X.Tgl_Trx) FROM TBS_Transaksi X WHERE X.No_Rek = T.No_Rek)
