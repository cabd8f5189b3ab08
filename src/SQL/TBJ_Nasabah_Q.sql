CREATE VIEW TBJ_Nasabah_Q AS
SELECT No_Rek, No_ID, Nama_Nasabah, Alamat, Suku_Bunga,
       CASE WHEN Tahunan = 1 THEN '/Tahun' ELSE '/Bulan' END AS PBunga,
       Tgl_Simpan, JW, JT, Simpanan, Penarikan, Sisa, TBS_Rek, Jurnal_ID, Data_Lama, Auto_Perpanjang,
       Pajak_Bunga, Kas_ID, Telephone, Tahunan
FROM TBJ_Nasabah_QB
