CREATE VIEW Kls1 AS
SELECT No_Rek, No_ID, Sisa, Bulan, 1 AS Klasifikasi_ID
FROM PIUTANG_B_Tunggakan_Bln_1
WHERE Bulan = 0
