CREATE VIEW Periodic_Klasifikasi_Sum AS
SELECT D.Klasifikasi_ID, K.Klasifikasi, COUNT(D.No_Rek) AS Jumlah_Rekening, SUM(D.Sisa) AS Sisa
FROM Periodic_Klasifikasi_Detail D
LEFT JOIN Klasifikasi K ON K.Klasifikasi_ID = D.Klasifikasi_ID
GROUP BY D.Klasifikasi_ID, K.Klasifikasi
