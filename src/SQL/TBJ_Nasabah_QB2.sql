CREATE VIEW TBJ_Nasabah_QB2 AS
SELECT No_Rek, SUM(Jumlah) AS Penarikan, SUM(Penalti) AS Penalti
FROM TBJ_Transaksi
GROUP BY No_Rek
