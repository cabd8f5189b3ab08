CREATE VIEW BB_Rekap_Q AS
SELECT D.Tanggal, D.No_Trx AS NoJurnal, MIN(D.Keterangan) AS Keterangan, SUM(D.Debet) AS Debet, SUM(D.Kredit) AS Kredit,
       A.Normal_Post, D.KodeAkun
FROM Jurnal_Detail D
INNER JOIN Akun_Daftar A ON A.KodeAkun = D.KodeAkun
GROUP BY D.Tanggal, D.No_Trx, A.Normal_Post, D.KodeAkun
