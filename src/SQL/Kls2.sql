CREATE VIEW Kls2 AS
SELECT No_Rek, No_ID, Sisa, Bulan, 2 AS Klasifikasi_ID
FROM PIUTANG_B_Tunggakan_Bln_1
WHERE Bulan BETWEEN 1 AND 3
