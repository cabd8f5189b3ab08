CREATE VIEW CEK_TBJ AS
SELECT N.No_Rek, N.No_ID, N.Simpanan, SUM(T.Jumlah) AS Penarikan
FROM TBJ_Nasabah N
INNER JOIN TBJ_Transaksi T ON T.No_Rek = N.No_Rek
GROUP BY N.No_Rek, N.No_ID, N.Simpanan
HAVING SUM(T.Jumlah) > N.Simpanan
