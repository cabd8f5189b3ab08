CREATE VIEW Periodic_Piutang_B_Perpanjang_Q AS
SELECT R.No_Trx, R.No_Rek, C.Nama_Nasabah, R.Tgl_Trx, R.JW, R.Saldo_Lalu, R.Administrasi, R.Tagihan, R.Cash,
       R.Piutang, R.Saldo, R.PB_Head, R.Jurnal_ID, R.User_ID
FROM PIUTANG_B_Perpanjang_Periodic R
LEFT JOIN PIUTANG_B_Nasabah P ON P.No_Rek = R.No_Rek
LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
