CREATE VIEW CEK_PBR AS
SELECT P.No_Rek, P.No_ID, P.Pinjaman, SUM(H.Pokok) AS Pokok
FROM PIUTANG_B_Nasabah P
INNER JOIN PIUTANG_B_Header H ON H.No_Rek = P.No_Rek
GROUP BY P.No_Rek, P.No_ID, P.Pinjaman
HAVING SUM(H.Pokok) > P.Pinjaman
