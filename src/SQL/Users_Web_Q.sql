CREATE VIEW Users_Web_Q AS
SELECT U.User_ID, U.Nama, U.Password, U.Kas_ID, A.NamaAkun AS Nama_Kas, U.Aktif, U.PB_Transaksi, U.KRK_Transaksi,
       U.TBB_Transaksi, U.TBS_Transaksi, U.TBS_Register, U.TBB_Register, U.PB_Register, U.Jurnal_Trx
FROM Users_Web U
LEFT JOIN Akun_Daftar A ON A.KodeAkun = U.Kas_ID
