CREATE VIEW Kls3 AS
SELECT No_Rek, No_ID, Sisa, Bulan, 3 AS Klasifikasi_ID
FROM PIUTANG_B_Tunggakan_Bln_1
WHERE Bulan BETWEEN 4 AND 6
