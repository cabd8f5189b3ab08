CREATE VIEW TBS_Max AS
SELECT Q.No_Rek, Q.Nama_Nasabah AS Nama, Q.Saldo, M.Last_Trx, Q.Aktif
FROM TBS_Nasabah_Q Q
LEFT JOIN TBS_Max_Transaksi M ON M.No_Rek = Q.No_Rek
