CREATE VIEW rpt_A_Kas AS
SELECT A.KodeAkun, COALESCE(P.Kredit, 0) - COALESCE(P.Debet, 0) AS Saldo, A.A_Kas,
       CASE WHEN COALESCE(P.Kredit, 0) - COALESCE(P.Debet, 0) >= 0 THEN 1 ELSE 0 END AS Naik
FROM Akun_Daftar A
LEFT JOIN Saldo_PI P ON P.KodeAkun = A.KodeAkun
WHERE A.A_Kas IS NOT NULL
