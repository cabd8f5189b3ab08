CREATE VIEW Periodic_Klasifikasi_Detail AS
SELECT T.No_Rek, T.Nama_Nasabah, T.Sisa, T.Bulan,
       COALESCE(CAST(S.Klasifikasi AS INTEGER),
                CASE WHEN T.Bulan = 0 THEN 1 WHEN T.Bulan <= 3 THEN 2 WHEN T.Bulan <= 6 THEN 3 ELSE 4 END) AS Klasifikasi_ID
FROM Periodic_Piutang_B_Tunggakan T
LEFT JOIN Klasifikasi_Special S ON S.No_Rek = T.No_Rek
