CREATE VIEW Klasifikasi_Detail AS
SELECT K.No_Rek, C.Nama_Nasabah, K.Sisa, K.Bulan, K.Klasifikasi_ID AS Klasifikasi_Hitung,
       COALESCE(CAST(S.Klasifikasi AS INTEGER), K.Klasifikasi_ID) AS Klasifikasi_ID, L.Klasifikasi
FROM (SELECT * FROM Kls1 UNION ALL SELECT * FROM Kls2 UNION ALL SELECT * FROM Kls3 UNION ALL SELECT * FROM Kls4) K
LEFT JOIN TBLNasabah C ON C.No_ID = K.No_ID
LEFT JOIN Klasifikasi_Special S ON S.No_Rek = K.No_Rek
LEFT JOIN Klasifikasi L ON L.Klasifikasi_ID = COALESCE(CAST(S.Klasifikasi AS INTEGER), K.Klasifikasi_ID)
