CREATE VIEW Saldo_PI AS
SELECT KodeAkun, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit
FROM Jurnal_PI
GROUP BY KodeAkun
