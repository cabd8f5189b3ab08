CREATE VIEW Piutang_B_SMS_NotSend AS
SELECT A.No_Rek, A.Nama_Nasabah, A.Telephone, A.TelegramID, A.Angsuran, A.Sisa, A.JT
FROM Piutang_B_SMS_All A
WHERE NOT EXISTS (SELECT * FROM SMS S WHERE S.Nomor = A.Telephone AND S.Tanggal >= date('now', 'localtime', 'start of month'))
