CREATE VIEW Piutang_B_Lunas AS
SELECT Q.No_Rek, Q.No_ID, Q.Nama_Nasabah, Q.Alamat, Q.Jenis, Q.Realisasi, Q.JW, Q.JT, Q.Pinjaman, M.Last_Trx
FROM Piutang_B_Nasabah_Q Q
LEFT JOIN Piutang_B_Max M ON M.No_Rek = Q.No_Rek
WHERE Q.Status = 0
