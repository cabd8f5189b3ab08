CREATE VIEW Piutang_B_Max AS
SELECT No_Rek, MAX(No_Angsuran) AS No_Angsuran, MAX(Tgl_Bayar) AS Last_Trx, MAX(Tgl_Angsuran) AS Tgl_Angsuran
FROM PIUTANG_B_Header
GROUP BY No_Rek
