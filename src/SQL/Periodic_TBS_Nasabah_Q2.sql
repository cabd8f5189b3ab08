CREATE VIEW Periodic_TBS_Nasabah_Q2 AS
SELECT N.No_Rek, N.No_ID, C.Nama_Nasabah, N.Jenis, N.Kolektor, N.Aktif,
       COALESCE(R.Kredit, 0) - COALESCE(R.Debet, 0) AS Transaksi,
       COALESCE(B.Kredit, 0) AS Bunga, COALESCE(A.Debet, 0) AS Adm, COALESCE(P.Debet, 0) AS Pajak,
       COALESCE(N.Saldo_Awal, 0) + COALESCE(T.Saldo, 0) AS Saldo
FROM TBS_Nasabah N
LEFT JOIN TBLNasabah C ON C.No_ID = N.No_ID
LEFT JOIN Periodic_TBS_Sum_Trx R ON R.No_Rek = N.No_Rek
LEFT JOIN Periodic_TBS_Sum_Bunga B ON B.No_Rek = N.No_Rek
LEFT JOIN Periodic_TBS_Sum_Adm A ON A.No_Rek = N.No_Rek
LEFT JOIN Periodic_TBS_Sum_Pajak P ON P.No_Rek = N.No_Rek
LEFT JOIN Periodic_TBS_Sum_Transaksi2 T ON T.No_Rek = N.No_Rek
