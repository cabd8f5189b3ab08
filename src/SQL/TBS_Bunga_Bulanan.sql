CREATE VIEW TBS_Bunga_Bulanan AS
SELECT No_Rek, Nama_Nasabah, Saldo, Saldo_Min, Saldo_Min_Bunga, Suku_Bunga, Bunga,
       ROUND(Bunga * COALESCE(Pajak_Bunga, 0) / 100.0, 0) AS Pajak, Jenis
FROM (SELECT No_Rek, Nama_Nasabah, Saldo, Saldo_Min, Saldo_Min_Bunga, Suku_Bunga, Pajak_Bunga, Jenis,
             CASE WHEN Saldo_Min > 0 AND Saldo_Min >= COALESCE(Saldo_Min_Bunga, 0)
                  THEN ROUND(Saldo_Min * Suku_Bunga / 100.0 / 12, 0) ELSE 0 END AS Bunga
      FROM (SELECT Q.No_Rek, Q.Nama_Nasabah, Q.Saldo,
                   CASE WHEN B.Saldo_Min_Trx IS NOT NULL AND B.Saldo_Min_Trx < B.Saldo_Bulan_Lalu
                        THEN B.Saldo_Min_Trx ELSE B.Saldo_Bulan_Lalu END AS Saldo_Min,
                   Q.Saldo_Min_Bunga, Q.Suku_Bunga, Q.Pajak_Bunga, Q.Jenis
            FROM TBS_Nasabah_Q_T Q
            INNER JOIN TBS_Bunga_Bulanan1 B ON B.No_Rek = Q.No_Rek
            WHERE Q.Aktif = 1) M) X
