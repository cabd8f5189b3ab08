CREATE VIEW PB_Multi_Payment_Q AS
SELECT Periode, No_Rek, Nama_Nasabah, Pinjaman, Suku_Bunga, Sisa, No_Angs, Pokok, Bunga, Denda, Jumlah, Jml_Bulan, Tgl_Angs
FROM PB_Multi_Payment
