CREATE VIEW TBJ_Max AS
SELECT No_Rek, MAX(No_Trx) AS No_Trx, MAX(Tgl_Trx) AS Tgl_Trx
FROM TBJ_Bunga_Auto
GROUP BY No_Rek
