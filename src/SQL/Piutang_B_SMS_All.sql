CREATE VIEW Piutang_B_SMS_All AS
SELECT No_Rek, Nama_Nasabah, Telephone, TelegramID, Angsuran, Sisa, JT
FROM Piutang_B_Nasabah_Q
WHERE Status = 1
