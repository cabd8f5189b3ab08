CREATE VIEW Piutang_B_Header_CurrentMonth AS
SELECT No_Trx, No_Rek, No_Angsuran, Tgl_Bayar, Tgl_Angsuran, Pokok, Bunga, Denda, Jumlah, Jurnal_ID, Keterangan, User_ID, TBS_ID, Kas_ID
FROM PIUTANG_B_Header
WHERE Tgl_Bayar >= date('now', 'localtime', 'start of month')
