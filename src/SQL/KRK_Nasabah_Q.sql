CREATE VIEW KRK_Nasabah_Q AS
SELECT N.No_Rek, N.No_ID, N.Nama, N.Suku_Bunga, N.Bunga_Giro, N.Tgl_Buka, N.JW + COALESCE(P.JW, 0) AS JW,
       CASE WHEN COALESCE(P.JW, 0) = 0 THEN N.JT
            ELSE MIN(date(N.Tgl_Buka, '+' || (N.JW + P.JW) || ' months'), date(N.Tgl_Buka, 'start of month', '+' || (N.JW + P.JW + 1) || ' months', '-1 day')) END AS JT,
       N.[Limit] + COALESCE(P.[Limit], 0) AS [Limit], N.Adm,
       N.Materai, N.Saldo_Awal, N.Jaminan, N.No_PK, N.Data_Lama, N.Aktif, N.Jurnal_ID, N.Notaris,
       N.Asuransi, N.Kas_ID, N.Sektor,
       COALESCE(N.Saldo_Awal, 0) + COALESCE(T.Debet, 0) - COALESCE(T.Kredit, 0) AS Saldo,
       C.Alamat, C.Telephone, C.TelegramID
FROM KRK_Nasabah N
LEFT JOIN TBLNasabah C ON C.No_ID = N.No_ID
LEFT JOIN (SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit FROM KRK_Transaksi GROUP BY No_Rek) T ON T.No_Rek = N.No_Rek
LEFT JOIN (SELECT No_Rek, SUM(JW) AS JW, SUM([Limit]) AS [Limit] FROM KRK_Perpanjang GROUP BY No_Rek) P ON P.No_Rek = N.No_Rek
