CREATE VIEW TBS_Pembukaan_Bulanan AS
SELECT DISTINCT No_Rek
FROM TBS_Transaksi
WHERE Keterangan = 'Saldo Awal' AND Tgl_Trx >= date('now', 'localtime', 'start of month')
