CREATE VIEW PB_Tagihan_Bln AS
SELECT P.No_Rek, P.No_ID, J.Jenis, P.Realisasi, P.JW, P.Pinjaman, P.Bunga, P.Angsuran,
       P.Pinjaman - COALESCE(H.Pokok, 0) AS Sisa, COALESCE(H.No_Angsuran, 0) AS Angsuran_Bayar,
       (CAST(strftime('%Y', date('now', 'localtime', 'start of month', '+2 months', '-1 day')) AS INTEGER) - CAST(strftime('%Y', P.Realisasi) AS INTEGER)) * 12 + CAST(strftime('%m', date('now', 'localtime', 'start of month', '+2 months', '-1 day')) AS INTEGER) - CAST(strftime('%m', P.Realisasi) AS INTEGER) - CASE WHEN strftime('%d', date('now', 'localtime', 'start of month', '+2 months', '-1 day')) < strftime('%d', P.Realisasi) THEN 1 ELSE 0 END AS Angsuran_JT
FROM PIUTANG_B_Nasabah P
LEFT JOIN PIUTANG_B_Jenis J ON J.Kode = P.Jenis
LEFT JOIN (SELECT No_Rek, SUM(Pokok) AS Pokok, MAX(No_Angsuran) AS No_Angsuran FROM PIUTANG_B_Header GROUP BY No_Rek) H ON H.No_Rek = P.No_Rek
WHERE P.Pinjaman - COALESCE(H.Pokok, 0) > 0
