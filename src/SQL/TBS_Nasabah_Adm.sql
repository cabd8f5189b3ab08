CREATE VIEW TBS_Nasabah_Adm AS
SELECT Q.No_Rek, Q.No_ID, Q.Nama_Nasabah, Q.Alamat, Q.Telephone, Q.Jenis, Q.Suku_Bunga, Q.Saldo, Q.Aktif,
       Q.Kolektor, Q.Potongan_Bulanan, Q.Adm,
       CASE WHEN P.No_Rek IS NULL THEN 0 ELSE 1 END AS Pembukaan
FROM TBS_Nasabah_Q_T Q
LEFT JOIN TBS_Pembukaan_Bulanan P ON P.No_Rek = Q.No_Rek
