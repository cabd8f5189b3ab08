CREATE VIEW Aktiva_Penyusutan_Q AS
SELECT P.No_Trx, P.Tanggal, P.Kode, D.Nama, D.Jenis, P.Nominal, P.Jurnal_ID, P.User_ID
FROM Aktiva_Penyusutan P
LEFT JOIN Aktiva_Daftar D ON D.Kode = P.Kode
