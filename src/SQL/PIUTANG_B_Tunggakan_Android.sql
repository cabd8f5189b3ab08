CREATE VIEW PIUTANG_B_Tunggakan_Android AS
SELECT T.No_Rek, T.Nama_Nasabah, P.No_ID, C.Telephone, T.Bulan, T.Pokok_Rp, T.Bunga_Rp, T.Denda, T.Jumlah, P.Kolektor
FROM PIUTANG_B_Tunggakan_Bln_2 T
INNER JOIN PIUTANG_B_Nasabah P ON P.No_Rek = T.No_Rek
LEFT JOIN TBLNasabah C ON C.No_ID = P.No_ID
