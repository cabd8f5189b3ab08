CREATE VIEW Periodic_Klasifikasi_NPL_Sum AS
SELECT COUNT(No_Rek) AS Jumlah_Rekening, SUM(Sisa) AS Sisa
FROM Periodic_Klasifikasi_Detail
WHERE Klasifikasi_ID > 1
