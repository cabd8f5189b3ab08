CREATE VIEW Periodic_Piutang_B_Tunggakan AS
SELECT No_Rek, No_ID, Nama_Nasabah, Sisa,
       CASE WHEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) > No_Angsuran
            THEN (CASE WHEN Angsuran_JT > JW THEN JW ELSE Angsuran_JT END) - No_Angsuran ELSE 0 END AS Bulan
FROM (SELECT P.No_Rek, P.No_ID, C.Nama_Nasabah, P.JW, S.Sisa, S.No_Angsuran,
             (CAST(strftime('%Y', date('now', 'localtime')) AS INTEGER) - CAST(strftime('%Y', P.Realisasi) AS INTEGER)) * 12 + CAST(strftime('%m', date('now', 'localtime')) AS INTEGER) - CAST(strftime('%m', P.Realisasi) AS INTEGER) - CASE WHEN strftime('%d', date('now', 'localtime')) < strftime('%d', P.Realisasi) THEN 1 ELSE 0 END AS Angsuran_JT
      FROM PIUTANG_B_Nasabah P
      INNER JOIN Periodic_Piutang_B_Sisa S ON S.No_Rek = P.No_Rek
      LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
      WHERE S.Sisa > 0) X
