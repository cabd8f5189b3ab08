CREATE VIEW Piutang_B_Nasabah_Q AS
SELECT P.No_Rek, P.No_ID, C.Nama_Nasabah, C.Alamat, C.Telephone, P.NoAnggota, J.Jenis, P.Realisasi,
       P.JW + COALESCE(R.JW, 0) AS JW,
       CASE WHEN R.JW IS NULL THEN P.JT
            WHEN J.Jenis LIKE '%Harian%' THEN date(P.Realisasi, '+' || (P.JW + R.JW) || ' days')
            WHEN J.Jenis LIKE '%Mingguan%' THEN date(P.Realisasi, '+' || (7 * (P.JW + R.JW)) || ' days')
            ELSE date(P.Realisasi, '+' || (P.JW + R.JW) || ' months') END AS JT,
       P.Pinjaman + COALESCE(R.Piutang, 0) AS Pinjaman, P.Bunga, P.Angsuran,
       COALESCE(P.Tab_Wajib, 0) - COALESCE(W.Penarikan, 0) AS Tab_Wajib,
       COALESCE(H.Pokok, 0) + COALESCE(R.Piutang, 0) AS Pokok,
       P.Pinjaman - COALESCE(H.Pokok, 0) AS Sisa,
       CASE WHEN P.Pinjaman - COALESCE(H.Pokok, 0) > 0 THEN 1 ELSE 0 END AS Status,
       P.TBS_Rek, P.Jenis AS Kode_Jenis, P.Adm, P.Materai, P.Notaris, P.Asuransi, P.Jaminan, P.No_PK, P.Data_Lama,
       P.Jurnal_ID, P.Sektor, P.Alokasi, P.Kelompok, P.Kolektor, P.Kas_ID, C.TelegramID
FROM PIUTANG_B_Nasabah P
LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
LEFT JOIN PIUTANG_B_Jenis J ON J.Kode = P.Jenis
LEFT JOIN (SELECT No_Rek, SUM(Pokok) AS Pokok FROM PIUTANG_B_Header GROUP BY No_Rek) H ON H.No_Rek = P.No_Rek
LEFT JOIN (SELECT No_Rek, SUM(Penarikan) AS Penarikan FROM TB_Header GROUP BY No_Rek) W ON W.No_Rek = P.No_Rek
LEFT JOIN (SELECT No_Rek, SUM(JW) AS JW, SUM(Piutang) AS Piutang FROM PIUTANG_B_Perpanjang GROUP BY No_Rek) R ON R.No_Rek = P.No_Rek
