CREATE VIEW Piutang_B_Tunggakan AS
SELECT No_Rek, No_ID, Nama_Nasabah, Sisa,
       CASE WHEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) > No_Angsuran
            THEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) - No_Angsuran ELSE 0 END AS Bulan
FROM (SELECT P.No_Rek, P.No_ID, C.Nama_Nasabah, P.JW, P.Pinjaman - COALESCE(H.Pokok, 0) AS Sisa, COALESCE(H.No_Angsuran, 0) AS No_Angsuran,
             (CAST(strftime('%Y', date('now', 'localtime')) AS INTEGER) - CAST(strftime('%Y', P.Realisasi) AS INTEGER)) * 12 + CAST(strftime('%m', date('now', 'localtime')) AS INTEGER) - CAST(strftime('%m', P.Realisasi) AS INTEGER) - CASE WHEN strftime('%d', date('now', 'localtime')) < strftime('%d', P.Realisasi) THEN 1 ELSE 0 END AS Angsuran_JT
      FROM PIUTANG_B_Nasabah P
      LEFT JOIN (SELECT No_Rek, SUM(Pokok) AS Pokok, MAX(No_Angsuran) AS No_Angsuran FROM PIUTANG_B_Header GROUP BY No_Rek) H ON H.No_Rek = P.No_Rek
      LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
      WHERE P.Pinjaman - COALESCE(H.Pokok, 0) > 0) X
