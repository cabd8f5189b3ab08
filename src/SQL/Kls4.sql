CREATE VIEW Kls4 AS
SELECT No_Rek, No_ID, Sisa, Bulan, 4 AS Klasifikasi_ID
FROM PIUTANG_B_Tunggakan_Bln_1
WHERE Bulan > 6
