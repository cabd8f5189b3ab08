-- SP database: the tables, their final columns and the seed rows a new database needs.
-- Run once by the SQL Server stand-in (stubs/SqlClient.vb) on a new SQLite file, as one script.
-- Declared types give the .NET types: datetime/date -> Date, numeric/decimal/money -> Decimal,
-- bit -> Boolean, int -> Integer, bigint -> Long, float -> Double, nvarchar -> String, image -> Byte().
-- smalldatetime is read as a Date by the stand-in; only RAT.Tanggal has it (Report_Accounting tests DATA_TYPE='smalldatetime').
-- Dates are stored as ISO text: 'yyyy-MM-dd' for a date at midnight, 'yyyy-MM-dd HH:mm:ss' otherwise
-- (the stand-in converts Date values and date text to this form, so stored and compared values agree).
-- Column order is physical order: positional INSERTs and GetValue(n) reads rely on it.
-- Keys that DB_Upgrade makes primary keys are primary keys here already.
-- The views of SQL/ are not here: DB_Upgrade creates them. Here are only the views no script makes.

-- ===== Customers, members, regions =====
CREATE TABLE TBLNasabah (No_ID nvarchar(12) NOT NULL PRIMARY KEY, No_Anggota int, No_Identitas nvarchar(50), Nama_Nasabah nvarchar(100), Alamat nvarchar(255), Kota nvarchar(50), Provinsi nvarchar(50), Pekerjaan nvarchar(200), Telephone nvarchar(50), TempatLahir nvarchar(50), TanggalLahir datetime, Agama nvarchar(20), Sex nvarchar(10), Wil nvarchar(50), TelegramID nvarchar(50), Password nvarchar(200), PIN nvarchar(200), InvalidLogin numeric(18,0), Blocked bit);
CREATE TABLE _Temp_TBLNasabah (No_ID nvarchar(12) NOT NULL, No_Anggota int, No_Identitas nvarchar(50), Nama_Nasabah nvarchar(100), Alamat nvarchar(255), Kota nvarchar(50), Provinsi nvarchar(50), Pekerjaan nvarchar(200), Telephone nvarchar(50), TempatLahir nvarchar(50), TanggalLahir datetime, Agama nvarchar(20), Sex nvarchar(10), Wil nvarchar(50), TelegramID nvarchar(50), Password nvarchar(200), PIN nvarchar(200), InvalidLogin numeric(18,0), Blocked bit);
CREATE TABLE Anggota_Daftar (NoAnggota int NOT NULL PRIMARY KEY, Nama nvarchar(100), Alamat nvarchar(255), Kota nvarchar(50), Pekerjaan nvarchar(200), Telephone nvarchar(50), TglRegistrasi datetime, No_ID nvarchar(12), Jenis nvarchar(50) NOT NULL DEFAULT('Perorangan'));
CREATE TABLE Anggota_Simpanan (NoTrx nvarchar(50) NOT NULL PRIMARY KEY, TglTrx datetime, NoAnggota int, SP numeric(18,2), SW numeric(18,2), SS numeric(18,2), Jurnal_ID nvarchar(10));
CREATE TABLE Anggota_Simpanan_Jenis (Kode nvarchar(2) NOT NULL PRIMARY KEY, Jenis nvarchar(50));
CREATE TABLE Anggota_SHU_Pembagian (NoAnggota int, Tahun int, Simpanan numeric(18,2), Jasa numeric(18,2), SHU numeric(18,2), NoTrx nvarchar(50), Akun nvarchar(10), PPH numeric(18,0) NOT NULL DEFAULT(0));
-- Members' SP/SW/SS balances at the end of each processed month (Saham_Proses; the Bulan Saham report).
CREATE TABLE Saham_Bulanan (NoAnggota int NOT NULL, Tahun int NOT NULL, Bulan int NOT NULL, SP numeric(18,2), SW numeric(18,2), SS numeric(18,2), PRIMARY KEY (NoAnggota, Tahun, Bulan));
CREATE TABLE Wilayah (Kode nvarchar(50) NOT NULL PRIMARY KEY, Wilayah nvarchar(100));

-- ===== Savings (TBS) =====
CREATE TABLE TBS_Nasabah (No_Rek nvarchar(255) NOT NULL PRIMARY KEY, No_ID nvarchar(12), Suku_Bunga numeric(18,2), Saldo_Awal numeric(18,2), Aktif bit, Jurnal_ID nvarchar(50), Pajak_Bunga numeric(18,2), Potongan_Bulanan numeric(18,2), Saldo_Min_Bunga numeric(18,2), Kolektor nvarchar(50), TTD image NULL, Adm bit NOT NULL DEFAULT(1), Jenis nvarchar(50), Pengendapan numeric(18,0));
CREATE TABLE _Temp_TBS_Nasabah (No_Rek nvarchar(255) NOT NULL, No_ID nvarchar(12), Suku_Bunga numeric(18,2), Saldo_Awal numeric(18,2), Aktif bit, Jurnal_ID nvarchar(50), Pajak_Bunga numeric(18,2), Potongan_Bulanan numeric(18,2), Saldo_Min_Bunga numeric(18,2), Kolektor nvarchar(50), TTD image NULL, Adm int NOT NULL DEFAULT(1), Jenis nvarchar(50), Pengendapan numeric(18,0));
CREATE TABLE TBS_Transaksi (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(255), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL, Kolektor nvarchar(50) NULL);
CREATE TABLE TBS_Transaksi_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(255), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL, Kolektor nvarchar(50) NULL);
CREATE TABLE TBS_Transaksi_Periodic2 (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(255), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL, Kolektor nvarchar(50) NULL);
CREATE TABLE TBS_Jenis_Trx (Kode nvarchar(5) NOT NULL PRIMARY KEY, Jenis nvarchar(50), Normal_Post nvarchar(10));
CREATE TABLE TBS_Jenis (Jenis nvarchar(50) NOT NULL PRIMARY KEY, Suku_Bunga numeric(18,2), Pengendapan numeric(18,0), Saldo_Min_Bunga numeric(18,2), Administrasi numeric(18,2));
CREATE TABLE TBS_BungaBertingkat (Jenis nvarchar(50) NOT NULL, Saldo_Min numeric(18,2) NOT NULL, Suku_Bunga numeric(18,2));
CREATE TABLE TBS_Kolektor (ID_Kolektor nvarchar(50) NOT NULL PRIMARY KEY, Nama nvarchar(100), Alamat nvarchar(255));
CREATE TABLE TBS_Jaminan (No_Rek_Tab nvarchar(255), No_Rek_Kredit nvarchar(50), Saldo_Kredit numeric(18,2));
CREATE TABLE TBS_Max_Temp (No_Rek nvarchar(255), Nama nvarchar(100), Saldo numeric(18,2), Last_Trx datetime, Aktif bit);
-- Snapshot of the view TBS_Nasabah_Q (same columns), made again at run time by SELECT * INTO; here
-- so the upgrade and the views that read it find it before the first interest run.
CREATE TABLE TBS_Nasabah_Q_T (No_Rek nvarchar(255), No_ID nvarchar(12), Nama_Nasabah nvarchar(100), Alamat nvarchar(255), Telephone nvarchar(50), Jenis nvarchar(50), Suku_Bunga numeric(18,2), Saldo numeric(18,2), Aktif bit, Kolektor nvarchar(50), Pengendapan numeric(18,0), Saldo_Min_Bunga numeric(18,2), Pajak_Bunga numeric(18,2), Potongan_Bulanan numeric(18,2), Adm bit NOT NULL DEFAULT(1), Jurnal_ID nvarchar(50), TelegramID nvarchar(50));

-- ===== Time deposits (TBJ) =====
CREATE TABLE TBJ_Nasabah (No_Rek nvarchar(255) NOT NULL PRIMARY KEY, No_ID nvarchar(12), Suku_Bunga numeric(18,2), Pajak_Bunga numeric(18,2), Tgl_Simpan datetime, JW int, Simpanan numeric(18,2), Jurnal_ID nvarchar(50), TBS_Rek nvarchar(255), Data_Lama bit, Auto_Perpanjang int, Kas_ID nvarchar(50) NULL, Tahunan int NOT NULL DEFAULT(0));
CREATE TABLE _Temp_TBJ_Nasabah (No_Rek nvarchar(255) NOT NULL, No_ID nvarchar(12), Suku_Bunga numeric(18,2), Pajak_Bunga numeric(18,2), Tgl_Simpan datetime, JW int, Simpanan numeric(18,2), Jurnal_ID nvarchar(50), TBS_Rek nvarchar(255), Data_Lama bit, Auto_Perpanjang bit, Kas_ID nvarchar(50) NULL, Tahunan int NOT NULL DEFAULT(0));
CREATE TABLE TBJ_Transaksi (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(255), Tgl_Trx datetime, Jumlah numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), Kas_ID nvarchar(50) NULL, Penalti numeric(18,0));
CREATE TABLE TBJ_Transaksi_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(255), Tgl_Trx datetime, Jumlah numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), Kas_ID nvarchar(50) NULL, Penalti numeric(18,0));
CREATE TABLE TBJ_Transaksi_Bunga (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(255), Tgl_Trx datetime, Bunga numeric(18,2), Pajak numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50));
CREATE TABLE TBJ_Bunga_Auto (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(255), Tgl_Trx datetime, Bunga numeric(18,2), TBS_Rek nvarchar(255), TBS_Trx nvarchar(50), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Pajak numeric(18,2));
CREATE TABLE TBJ_Bunga_Auto_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(255), Tgl_Trx datetime, Bunga numeric(18,2), TBS_Rek nvarchar(255), TBS_Trx nvarchar(50), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Pajak numeric(18,2));
CREATE TABLE TBJ_Jaminan (No_Rek_Tab nvarchar(255), No_Rek_Kredit nvarchar(50), Saldo_Kredit numeric(18,2));

-- ===== Term savings (TBB) =====
CREATE TABLE TBB_Jenis (Jenis nvarchar(50) NOT NULL PRIMARY KEY, Suku_Bunga numeric(18,2), JW int, Premi_Min numeric(18,2));
CREATE TABLE TBB_Nasabah (No_Rek nvarchar(50) NOT NULL PRIMARY KEY, No_ID nvarchar(12), Jenis nvarchar(50), Suku_Bunga numeric(18,2), Premi numeric(18,2), Tgl_Buka datetime, JW int, JT datetime, Saldo_Awal numeric(18,2), Aktif bit, Jurnal_ID nvarchar(50), Kolektor nvarchar(50), Kas_ID nvarchar(50) NULL, Bunga_B1 bit NOT NULL DEFAULT(0), TBS_Rek nvarchar(50));
CREATE TABLE TBB_Transaksi (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(50), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL);
CREATE TABLE TBB_Transaksi_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(50), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL);
CREATE TABLE TBB_Transaksi_Periodic_SelectedPeriod (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(50), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Kas_ID nvarchar(50) NULL);
CREATE TABLE TBB_Jenis_Trx (Kode nvarchar(5) NOT NULL PRIMARY KEY, Jenis nvarchar(50), Normal_Post nvarchar(10));
CREATE TABLE TBB_AutoDebet (No_Rek nvarchar(50) NOT NULL, TBS_Rek nvarchar(255), Nama nvarchar(100), Jenis nvarchar(50), Premi numeric(18,2), Tgl_Premi datetime NOT NULL, Tgl_Trx datetime, No_Trx_TBB nvarchar(50), No_Trx_TBS nvarchar(50), Sukses bit, Keterangan nvarchar(50));

-- ===== Loans (PB), compulsory savings (TB) =====
CREATE TABLE PIUTANG_B_Nasabah (No_Rek nvarchar(12) NOT NULL PRIMARY KEY, No_ID nvarchar(12), NoAnggota int, Jenis nvarchar(5), Realisasi datetime, JW int, JT datetime, Pinjaman numeric(18,2), Bunga numeric(18,2), Angsuran numeric(18,2), Adm numeric(18,2), Materai numeric(18,2), Tab_Wajib numeric(18,2), TBS_Rek nvarchar(255), Jaminan nvarchar(255), No_PK nvarchar(50), Data_Lama bit, Jurnal_ID nvarchar(50), User_ID nvarchar(50), Sektor nvarchar(50), Alokasi nvarchar(50), Notaris numeric(18,2) NOT NULL DEFAULT(0), Asuransi numeric(18,2) NOT NULL DEFAULT(0), Kas_ID nvarchar(50) NULL, Kelompok nvarchar(50), Kolektor nvarchar(50));
CREATE TABLE _Temp_PIUTANG_B_Nasabah (No_Rek nvarchar(12) NOT NULL, No_ID nvarchar(12), NoAnggota int, Jenis nvarchar(5), Realisasi datetime, JW int, JT datetime, Pinjaman numeric(18,2), Bunga numeric(18,2), Angsuran numeric(18,2), Adm numeric(18,2), Materai numeric(18,2), Tab_Wajib numeric(18,2), TBS_Rek nvarchar(255), Jaminan nvarchar(255), No_PK nvarchar(50), Data_Lama bit, Jurnal_ID nvarchar(50), User_ID nvarchar(50), Sektor nvarchar(50), Alokasi nvarchar(50), Notaris numeric(18,2) NOT NULL DEFAULT(0), Asuransi numeric(18,2) NOT NULL DEFAULT(0), Kas_ID nvarchar(50) NULL, Kelompok nvarchar(50), Kolektor nvarchar(50));
CREATE TABLE PIUTANG_B_Header (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(12), No_Angsuran int, Tgl_Bayar datetime, Tgl_Angsuran datetime, Pokok numeric(18,2), Bunga numeric(18,2), Denda numeric(18,2), Jumlah numeric(18,2), Jurnal_ID nvarchar(50), Keterangan nvarchar(255), User_ID nvarchar(50), TBS_ID nvarchar(50), Kas_ID nvarchar(50) NULL);
CREATE TABLE PIUTANG_B_Header_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(12), No_Angsuran int, Tgl_Bayar datetime, Tgl_Angsuran datetime, Pokok numeric(18,2), Bunga numeric(18,2), Denda numeric(18,2), Jumlah numeric(18,2), Jurnal_ID nvarchar(50), Keterangan nvarchar(255), User_ID nvarchar(50), TBS_ID nvarchar(50), Kas_ID nvarchar(50) NULL);
CREATE TABLE PIUTANG_B_Kurang (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(12), No_Angsuran int, Tgl_Bayar datetime, Jumlah numeric(18,2), Lunas bit);
CREATE TABLE PIUTANG_B_Perpanjang (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(12), Tgl_Trx datetime, JW int, Saldo_Lalu numeric(18,2), Administrasi numeric(18,2), Tagihan numeric(18,2), Cash numeric(18,2), Piutang numeric(18,2), Saldo numeric(18,2), PB_Head nvarchar(50), Jurnal_ID nvarchar(50), User_ID nvarchar(50), T_Bunga numeric(18,2) NULL, T_Denda numeric(18,2) NULL, T_Lalu numeric(18,2) NULL, Kas_ID nvarchar(50) NULL);
CREATE TABLE PIUTANG_B_Perpanjang_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(12), Tgl_Trx datetime, JW int, Saldo_Lalu numeric(18,2), Administrasi numeric(18,2), Tagihan numeric(18,2), Cash numeric(18,2), Piutang numeric(18,2), Saldo numeric(18,2), PB_Head nvarchar(50), Jurnal_ID nvarchar(50), User_ID nvarchar(50), T_Bunga numeric(18,2) NULL, T_Denda numeric(18,2) NULL, T_Lalu numeric(18,2) NULL, Kas_ID nvarchar(50) NULL);
CREATE TABLE PIUTANG_B_Jenis (Kode nvarchar(5) NOT NULL PRIMARY KEY, Jenis nvarchar(50));
CREATE TABLE Piutang_B_Sektor (Sektor nvarchar(50) NOT NULL PRIMARY KEY);
CREATE TABLE Piutang_B_Alokasi (Alokasi nvarchar(50) NOT NULL PRIMARY KEY);
CREATE TABLE Piutang_B_Kelompok (Kelompok nvarchar(50) NOT NULL PRIMARY KEY);
-- Instalment schedule of a loan, written when the loan is saved (PB_Nasabah).
CREATE TABLE PIUTANG_B_Ilustrasi (No_Rek nvarchar(12) NOT NULL, Angsuran_Ke int NOT NULL, Tanggal datetime, Pokok numeric(18,2), Bunga numeric(18,2), Angsuran numeric(18,2), Sisa numeric(18,2), PRIMARY KEY (No_Rek, Angsuran_Ke));
CREATE TABLE Klasifikasi (Klasifikasi_ID numeric(18,0) NOT NULL PRIMARY KEY, Klasifikasi nvarchar(50));
CREATE TABLE Klasifikasi_Special (No_Rek nvarchar(12) NOT NULL, Klasifikasi nvarchar(10));
CREATE TABLE PB_Multi_Payment (Periode int, No_Rek nvarchar(12) NOT NULL, Nama_Nasabah nvarchar(100), Pinjaman numeric(18,2), Suku_Bunga numeric(18,2), Sisa numeric(18,2), No_Angs int, Pokok numeric(18,2), Bunga numeric(18,2), Denda numeric(18,2), Jumlah numeric(18,2), Jml_Bulan int, Tgl_Angs datetime);
CREATE TABLE TB_Header (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, Tgl_Transaksi datetime, No_Rek nvarchar(12), Penarikan numeric(18,2), Jurnal_ID nvarchar(50));
CREATE TABLE TB_Header_Periodic (No_Trx nvarchar(50) NOT NULL, Tgl_Transaksi datetime, No_Rek nvarchar(12), Penarikan numeric(18,2), Jurnal_ID nvarchar(50));
CREATE TABLE Administrasi_Kredit (No_Reg nvarchar(50) NOT NULL PRIMARY KEY, No_ID nvarchar(12), Tanggal datetime, Jenis nvarchar(5), Pinjaman numeric(18,2), Bunga numeric(18,2), JW int, Jaminan nvarchar(255), Keterangan nvarchar(255), User_ID nvarchar(50), Adm numeric(18,2) NOT NULL DEFAULT(0), Materai numeric(18,2) NOT NULL DEFAULT(0), Tab_Wajib numeric(18,2) NOT NULL DEFAULT(0), Realisasi datetime NOT NULL DEFAULT(CURRENT_DATE), Sektor nvarchar(50) NOT NULL DEFAULT('PERDAGANGAN'), Alokasi nvarchar(50) NOT NULL DEFAULT('MODAL KERJA'), Notaris numeric(18,2) NOT NULL DEFAULT(0), Asuransi numeric(18,2) NOT NULL DEFAULT(0));

-- ===== Overdraft / current accounts (KRK) =====
CREATE TABLE KRK_Nasabah (No_Rek nvarchar(50) NOT NULL PRIMARY KEY, No_ID nvarchar(12), Nama nvarchar(100), Suku_Bunga numeric(18,2), Bunga_Giro numeric(18,2), Tgl_Buka datetime, JW int, JT datetime, [Limit] numeric(18,2), Adm numeric(18,2), Materai numeric(18,2), Saldo_Awal numeric(18,2), Jaminan nvarchar(255), No_PK nvarchar(50), Data_Lama bit, Aktif bit, Jurnal_ID nvarchar(50), Notaris numeric(18,2) NOT NULL DEFAULT(0), Asuransi numeric(18,2) NOT NULL DEFAULT(0), Kas_ID nvarchar(50) NULL, Sektor nvarchar(50));
CREATE TABLE KRK_Transaksi (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(50), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Jam nvarchar(9), Kas_ID nvarchar(50) NULL);
CREATE TABLE KRK_Transaksi_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(50), Tgl_Trx datetime, Kode_Trx nvarchar(5), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2), Keterangan nvarchar(255), Jurnal_ID nvarchar(50), User_ID nvarchar(50), Jam nvarchar(9), Kas_ID nvarchar(50) NULL);
CREATE TABLE KRK_Perpanjang (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, No_Rek nvarchar(50), Tgl_Trx datetime, JW int, [Limit] numeric(18,2), Adm numeric(18,2), Kas_ID nvarchar(50) NULL);
CREATE TABLE KRK_Perpanjang_Periodic (No_Trx nvarchar(50) NOT NULL, No_Rek nvarchar(50), Tgl_Trx datetime, JW int, [Limit] numeric(18,2), Adm numeric(18,2), Kas_ID nvarchar(50) NULL);
CREATE TABLE KRK_Jenis_Trx (Kode nvarchar(5) NOT NULL PRIMARY KEY, Jenis nvarchar(50), Normal_Post nvarchar(10));

-- ===== Accounting =====
CREATE TABLE Akun_Category (ID int NOT NULL PRIMARY KEY, CategoryName nvarchar(50));
-- Names of the account groups (GID) and headers (HID) that the report views show as GroupName / Header_Name.
CREATE TABLE Akun_Group (GID nvarchar(2) NOT NULL PRIMARY KEY, CID int, GroupName nvarchar(100));
CREATE TABLE Akun_Header (HID nvarchar(6) NOT NULL PRIMARY KEY, GID nvarchar(2), Header_Name nvarchar(100));
CREATE TABLE Akun_Daftar (CID int, GID nvarchar(2), HID nvarchar(6), KodeAkun nvarchar(10) NOT NULL PRIMARY KEY, NamaAkun nvarchar(100), Normal_Post nvarchar(10), Saldo_Awal numeric(18,2) NOT NULL DEFAULT(0), CF bit NOT NULL DEFAULT(0), MT bit NOT NULL DEFAULT(0), NR bit NOT NULL DEFAULT(0), LR bit NOT NULL DEFAULT(0), PM bit NOT NULL DEFAULT(0), A_Kas int NULL, Sandi nvarchar(10) NULL);
CREATE TABLE Akun_Awal_Closed (CID int, GID nvarchar(2), HID nvarchar(6), KodeAkun nvarchar(10) NOT NULL, NamaAkun nvarchar(100), Normal_Post nvarchar(10), Saldo_Awal numeric(18,2), CF bit, MT bit, NR bit, LR bit, PM bit);
CREATE TABLE Jurnal_Head (No_Trx bigint NOT NULL, Tanggal datetime, Jenis_Trx nvarchar(10), Nominal numeric(18,2), Posted bit DEFAULT(0));
CREATE TABLE Jurnal_Detail (No_Trx bigint NOT NULL, Tanggal datetime, Idx int, KodeAkun nvarchar(10), NamaAkun nvarchar(100), Debet numeric(18,2), Kredit numeric(18,2), Keterangan nvarchar(255), Posted bit DEFAULT(0));
CREATE TABLE Jurnal_Detail_Temp (No_Trx bigint, Tanggal datetime, Idx int, KodeAkun nvarchar(10), NamaAkun nvarchar(100), Debet numeric(18,2), Kredit numeric(18,2), Keterangan nvarchar(255), Posted bit DEFAULT(0));
CREATE TABLE Jurnal_Closed (No_Trx bigint, Tanggal datetime, Idx int, KodeAkun nvarchar(10), NamaAkun nvarchar(100), Debet numeric(18,2), Kredit numeric(18,2), Keterangan nvarchar(255), Posted bit DEFAULT(0));
CREATE TABLE Jurnal_PI (No_Trx bigint, Tanggal datetime, Idx int, KodeAkun nvarchar(10), Debet numeric(18,2), Kredit numeric(18,2));
CREATE TABLE Jurnal_PA (No_Trx bigint, Tanggal datetime, Idx int, KodeAkun nvarchar(10), Debet numeric(18,2), Kredit numeric(18,2));
CREATE TABLE BB_Rekap (Tanggal datetime, NoJurnal nvarchar(50), Keterangan nvarchar(255), Debet numeric(18,2), Kredit numeric(18,2), Saldo numeric(18,2));
CREATE TABLE R_NR (CID int, CategoryName nvarchar(50), GID nvarchar(2), GroupName nvarchar(100), HID nvarchar(6), Header_Name nvarchar(100), KodeAkun nvarchar(10), NamaAkun nvarchar(100));
CREATE TABLE R_LR (CID int, CategoryName nvarchar(50), GID nvarchar(2), GroupName nvarchar(100), HID nvarchar(6), Header_Name nvarchar(100), KodeAkun nvarchar(10), NamaAkun nvarchar(100));
CREATE TABLE R_NRB (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_NRB1 (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_NRB2 (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_LRB (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_LRB1 (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_LRB2 (KodeAkun nvarchar(10), Saldo numeric(18,2), Bulan nvarchar(6));
CREATE TABLE R_NRT (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_NRT1 (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_NRT2 (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_LRT (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_LRT1 (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_LRT2 (KodeAkun nvarchar(10), Saldo numeric(18,2), Tahun nvarchar(4));
CREATE TABLE R_AKB (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Bulan nvarchar(6), Naik numeric(18,0));
CREATE TABLE R_AKB1 (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Bulan nvarchar(6), Naik numeric(18,0));
CREATE TABLE R_AKB2 (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Bulan nvarchar(6), Naik numeric(18,0));
CREATE TABLE R_AKT (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Tahun nvarchar(4), Naik numeric(18,0));
CREATE TABLE R_AKT1 (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Tahun nvarchar(4), Naik numeric(18,0));
CREATE TABLE R_AKT2 (KodeAkun nvarchar(10), Saldo numeric(18,2), A_Kas int, Tahun nvarchar(4), Naik numeric(18,0));
CREATE TABLE RAT (TahunBuku nvarchar(4) NOT NULL PRIMARY KEY, Tanggal smalldatetime, Jam nvarchar(20), Tempat nvarchar(255), Pimpinan_Rapat nvarchar(100), Jumlah_Anggota int, Anggota_Hadir int, SHU decimal(18,2));
CREATE TABLE PE (Tahun int NOT NULL, Uraian nvarchar(255), Nominal decimal(18,2));
CREATE TABLE Kesehatan (Tahun int NOT NULL, Uraian nvarchar(255), Nominal decimal(18,2));

-- ===== Fixed assets =====
CREATE TABLE Aktiva_Jenis (Jenis nvarchar(50) NOT NULL PRIMARY KEY, Umur int, AkunHargaPerolehan nvarchar(10), AkunPenyusutan nvarchar(10), AkunBiaya nvarchar(10));
CREATE TABLE Aktiva_Daftar (Kode nvarchar(50) NOT NULL PRIMARY KEY, Nama nvarchar(100), Jenis nvarchar(50), Tgl_Perolehan datetime, Harga_Perolehan numeric(18,2), Umur int, Nilai_Residu numeric(18,2), Aktif bit NOT NULL DEFAULT(1));
CREATE TABLE Aktiva_Penyusutan (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, Tanggal datetime, Kode nvarchar(50), Nominal numeric(18,2), Jurnal_ID nvarchar(50), User_ID nvarchar(50));

-- ===== Setup, security, messaging =====
CREATE TABLE System (NamaPerusahaan nvarchar(100), Unit nvarchar(100), Deskripsi nvarchar(255), Alamat nvarchar(255), Tlp nvarchar(50), Promo nvarchar(255), Port_SMS nvarchar(50), Web_ID nvarchar(50), WA numeric(18,0));
CREATE TABLE Settings (Kas nvarchar(10), Piutang_Bulanan nvarchar(10), Piutang_Musiman nvarchar(10), Pendapatan_YMH_Diterima nvarchar(10), Pendapatan_Bunga nvarchar(10), Pendapatan_Denda nvarchar(10), Pendapatan_Adm nvarchar(10), Tab_Wajib nvarchar(10), Simpanan_Sukarela nvarchar(10), By_Bunga_SS nvarchar(10), Deposito nvarchar(10), By_Bunga_Deposito nvarchar(10), Biaya_Stok nvarchar(10), Laba_Ditahan nvarchar(10), SimpananPokok nvarchar(10), SimpananWajib nvarchar(10), SimpananSukarela nvarchar(10), TBB nvarchar(10) NOT NULL DEFAULT('2211011001'), Bunga_TBB nvarchar(10) NOT NULL DEFAULT('5511011001'), PRK nvarchar(10) NOT NULL DEFAULT('1111031001'), Bunga_PRK nvarchar(10) NOT NULL DEFAULT('4411011001'), Denda_PRK nvarchar(10) NOT NULL DEFAULT('4411011002'), Bunga_Giro nvarchar(10) NOT NULL DEFAULT('5511011001'), Materai nvarchar(10) NOT NULL DEFAULT('4411021004'), Notaris nvarchar(10) NULL, Asuransi nvarchar(10) NULL, Pajak_Bunga nvarchar(10) NULL, PPOB nvarchar(10), PPPOB nvarchar(10), BPDBali nvarchar(10) NOT NULL DEFAULT('0'));
CREATE TABLE My_Setting (PB_Denda numeric(18,2) NOT NULL DEFAULT(0), TBS_Saldo_Minimum numeric(18,2) NOT NULL DEFAULT(0), PB_Perhitungan_Denda nvarchar(20) NOT NULL DEFAULT('Angsuran'), Toleransi int NOT NULL DEFAULT(0), TBS_Saldo_Minimum_Bunga numeric(18,2) NOT NULL DEFAULT(0), TBJ_Pajak_Min numeric(18,2) NOT NULL DEFAULT(0), TBS_SMS_Min numeric(18,2) NOT NULL DEFAULT(0), Pembulatan numeric(18,0) NOT NULL DEFAULT(100), TBBPerhitunganBunga nvarchar(50) NOT NULL DEFAULT('Bulanan'), TBBPembulatan bit NOT NULL DEFAULT(1), SMS bit NOT NULL DEFAULT(0), TBS_Pajak_Min numeric(18,0) NOT NULL DEFAULT(1000), TBS_Pajak numeric(18,2) NOT NULL DEFAULT(0), TBJ_Pajak numeric(18,2) NOT NULL DEFAULT(0), MoPulUser nvarchar(255) NOT NULL DEFAULT(''), MoPulKey nvarchar(255) NOT NULL DEFAULT(''), PostpaidUpselling numeric(18,0) NOT NULL DEFAULT(0), PLNUpselling numeric(18,0) NOT NULL DEFAULT(0), PulsaUpselling numeric(18,0) NOT NULL DEFAULT(0), BPD_VA nvarchar(200) NOT NULL DEFAULT('0'), BPD_HashKey nvarchar(200) NOT NULL DEFAULT('0'), BPD_ByAntarRek numeric(18,0) NOT NULL DEFAULT(0), BPD_ByAntarBank numeric(18,0) NOT NULL DEFAULT(0), BPD_TransferLimit numeric(18,0) NOT NULL DEFAULT(0), TBS_Splited decimal(38,4) NOT NULL DEFAULT(0), PB_Otorisasi numeric(18,0) NOT NULL DEFAULT(0), KRK_Otorisasi numeric(18,0) NOT NULL DEFAULT(0), TBS_Otorisasi numeric(18,0) NOT NULL DEFAULT(0), TBJ_Otorisasi numeric(18,0) NOT NULL DEFAULT(0), TBB_Otorisasi numeric(18,0) NOT NULL DEFAULT(0));
CREATE TABLE Ver (DB_Ver nvarchar(10));
-- Program users (login): Password is the lower-case hex MD5 of the password (Fungsi.GetMd5Hash).
CREATE TABLE Users (User_ID nvarchar(50) NOT NULL PRIMARY KEY, Username nvarchar(100), Password nvarchar(50), Level nvarchar(50));
CREATE TABLE Hak_Akses (Level nvarchar(50) NOT NULL PRIMARY KEY,
 Nasabah bit NOT NULL DEFAULT(0), Kredit bit NOT NULL DEFAULT(0), TBS bit NOT NULL DEFAULT(0), Kolektor bit NOT NULL DEFAULT(0), Deposito bit NOT NULL DEFAULT(0), Anggota bit NOT NULL DEFAULT(0),
 Users bit NOT NULL DEFAULT(0), HakAkses bit NOT NULL DEFAULT(0), Perusahaan bit NOT NULL DEFAULT(0), Pengurus bit NOT NULL DEFAULT(0),
 PB_Transaksi bit NOT NULL DEFAULT(0), PB_TW bit NOT NULL DEFAULT(0), PB_Penyesuaian bit NOT NULL DEFAULT(0),
 TBS_Transaksi bit NOT NULL DEFAULT(0), TBS_Bunga bit NOT NULL DEFAULT(0), TBJ_Transaksi bit NOT NULL DEFAULT(0), TBJ_Bunga bit NOT NULL DEFAULT(0), TBJ_Bunga_List bit NOT NULL DEFAULT(0),
 Anggota_Simpanan bit NOT NULL DEFAULT(0), Bulan_Saham bit NOT NULL DEFAULT(0),
 BKM bit NOT NULL DEFAULT(0), BKK bit NOT NULL DEFAULT(0), MUT bit NOT NULL DEFAULT(0), NonKas bit NOT NULL DEFAULT(0),
 LPB_Nasabah bit NOT NULL DEFAULT(0), LPB_Realisasi bit NOT NULL DEFAULT(0), LPB_Nominatif bit NOT NULL DEFAULT(0), LPB_Angsuran bit NOT NULL DEFAULT(0), LPB_JT bit NOT NULL DEFAULT(0), LPB_Tunggakan bit NOT NULL DEFAULT(0), LPB_TW bit NOT NULL DEFAULT(0),
 LTBS_Nasabah bit NOT NULL DEFAULT(0), LTBS_NasabahKolektor bit NOT NULL DEFAULT(0), LTBS_Transaksi bit NOT NULL DEFAULT(0), LTBS_Bunga bit NOT NULL DEFAULT(0),
 LTBJ_Nasabah bit NOT NULL DEFAULT(0), LTBJ_Bunga bit NOT NULL DEFAULT(0), LTBJ_JT bit NOT NULL DEFAULT(0),
 LAg_Daftar bit NOT NULL DEFAULT(0), LAg_Simpanan bit NOT NULL DEFAULT(0), LAg_BulanSaham bit NOT NULL DEFAULT(0), LAg_TahunSaham bit NOT NULL DEFAULT(0), LAg_SHU bit NOT NULL DEFAULT(0),
 LAJUM bit NOT NULL DEFAULT(0), LABB bit NOT NULL DEFAULT(0), LAKeuangan bit NOT NULL DEFAULT(0),
 Pencarian bit NOT NULL DEFAULT(0), AccountList bit NOT NULL DEFAULT(0), SaldoAwal bit NOT NULL DEFAULT(0), AutoJurnal bit NOT NULL DEFAULT(0), TutupBuku bit NOT NULL DEFAULT(0), BatalTutupBuku bit NOT NULL DEFAULT(0),
 Setting bit NOT NULL DEFAULT(0), ServerSetting bit NOT NULL DEFAULT(0), Maintenance bit NOT NULL DEFAULT(0), Editing bit NOT NULL DEFAULT(0),
 KRK bit NOT NULL DEFAULT(1), KRK_Transaksi bit NOT NULL DEFAULT(1), KRK_Bunga bit NOT NULL DEFAULT(1), KRK_Pindah bit NOT NULL DEFAULT(1), KRK_Perpanjang bit NOT NULL DEFAULT(1), LKRK bit NOT NULL DEFAULT(1),
 TBB bit NOT NULL DEFAULT(1), TBB_Transaksi bit NOT NULL DEFAULT(1), TBB_Bunga bit NOT NULL DEFAULT(1), TBB_Pindah bit NOT NULL DEFAULT(1), LTBB bit NOT NULL DEFAULT(1),
 Edit_Bunga bit DEFAULT(0));
CREATE TABLE Users_Web (User_ID nvarchar(50) NOT NULL PRIMARY KEY, Nama nvarchar(100), Password nvarchar(200), Kas_ID nvarchar(10), Aktif bit NOT NULL DEFAULT(1), PB_Transaksi bit NOT NULL DEFAULT(0), KRK_Transaksi bit NOT NULL DEFAULT(0), TBB_Transaksi bit NOT NULL DEFAULT(0), TBS_Transaksi bit NOT NULL DEFAULT(0), TBS_Register bit NOT NULL DEFAULT(0), TBB_Register bit NOT NULL DEFAULT(0), PB_Register bit NOT NULL DEFAULT(0), Jurnal_Trx bit NOT NULL DEFAULT(0));
CREATE TABLE TBL_Pengurus (Lokasi nvarchar(100), Ketua nvarchar(100), Sekretaris nvarchar(100), Bendahara nvarchar(100), Kredit nvarchar(100) NOT NULL DEFAULT('No Name'), Simpanan nvarchar(100) NOT NULL DEFAULT('No Name'));
CREATE TABLE SMS_Format (Transaksi nvarchar(20) NOT NULL PRIMARY KEY, Format nvarchar(320));
CREATE TABLE SMS (Tanggal datetime, Nomor nvarchar(50), Content nvarchar(320), TelegramID nvarchar(50), Status bit NOT NULL DEFAULT(0));
CREATE TABLE Log (Tanggal nvarchar(10), Jam nvarchar(5), Username nvarchar(100), Keterangan nvarchar(500));

-- ===== PPOB (bill payment) =====
CREATE TABLE MoPulPostpaid (tr_id nvarchar(50), code nvarchar(50), hp nvarchar(50), tr_name nvarchar(100), period nvarchar(50), nominal numeric(18,2), admin numeric(18,2), denda numeric(18,2), ref_id nvarchar(50) NOT NULL PRIMARY KEY, response_code nvarchar(10), message nvarchar(255), price numeric(18,2), selling_price numeric(18,2), lembar_tagihan int, tgl_bayar nvarchar(20), noref nvarchar(100), tgl_inquiry datetime, No_ID nvarchar(50));
CREATE TABLE MoPulPrepaid (ref_id nvarchar(50) NOT NULL PRIMARY KEY, tr_id nvarchar(50), code nvarchar(50), hp nvarchar(50), price numeric(18,2), selling_price numeric(18,2), status nvarchar(10), message nvarchar(255), sn nvarchar(100), tgl datetime, No_ID nvarchar(50));
CREATE TABLE MoPul_Transaksi (No_Trx nvarchar(50) NOT NULL PRIMARY KEY, Tgl datetime, Tipe nvarchar(50), Kode nvarchar(50), HPP numeric(18,2), Harga numeric(18,2), Laba numeric(18,2), CaraBayar nvarchar(20), TBS_Rek nvarchar(255), TBS_Trx nvarchar(50));
CREATE TABLE MoPulPriceList (Kode nvarchar(50) NOT NULL PRIMARY KEY, Nama nvarchar(100), Harga numeric(18,2), HPP numeric(18,2), Tipe nvarchar(50));
CREATE TABLE MoPulPriceListPDAM (code nvarchar(50), name nvarchar(100), status nvarchar(20), fee numeric(18,2), komisi numeric(18,2), type nvarchar(50), province nvarchar(100));
CREATE TABLE MoPulPriceListPBB (code nvarchar(50), name nvarchar(100), status nvarchar(20), fee numeric(18,2), komisi numeric(18,2), type nvarchar(50), province nvarchar(100));
CREATE TABLE MopulPricelistPostpaid (Code nvarchar(50) NOT NULL PRIMARY KEY, Nama nvarchar(100), Type nvarchar(20));
CREATE TABLE MoPulPostpaidResponse (Code nvarchar(10) NOT NULL PRIMARY KEY, Description nvarchar(255), Status nvarchar(20));

-- ===== Views that callers read and no script in SQL/ creates (none of them reads a scripted view) =====
CREATE VIEW QJurnal_Detail AS SELECT No_Trx, Tanggal, Idx, KodeAkun, NamaAkun, Debet, Kredit, Keterangan, Posted FROM Jurnal_Detail;
CREATE VIEW Piutang_B_Kurang_Sum AS SELECT No_Rek, SUM(Jumlah) AS Jumlah FROM PIUTANG_B_Kurang WHERE Lunas=0 GROUP BY No_Rek;
CREATE VIEW PIUTANG_B_Nasabah_InnerJoin AS SELECT P.*, N.Nama_Nasabah, N.Alamat, N.Telephone FROM PIUTANG_B_Nasabah P INNER JOIN TBLNasabah N ON N.No_ID = P.No_ID;
-- Opening balances after the book closing: Saldo_Awal plus the posted journal lines, on the account's normal side.
CREATE VIEW Akun_Awal AS SELECT A.CID, A.GID, A.HID, A.KodeAkun, A.NamaAkun, A.Normal_Post,
 A.Saldo_Awal + CASE WHEN A.Normal_Post = 'Debet' THEN IFNULL(J.Debet, 0) - IFNULL(J.Kredit, 0) ELSE IFNULL(J.Kredit, 0) - IFNULL(J.Debet, 0) END AS Saldo_Awal,
 A.CF, A.MT, A.NR, A.LR, A.PM
 FROM Akun_Daftar A LEFT JOIN (SELECT KodeAkun, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit FROM Jurnal_Detail WHERE Posted = 1 GROUP BY KodeAkun) J ON J.KodeAkun = A.KodeAkun;
-- The profit-and-loss accounts of Akun_Awal, income positive and expense negative: their sum is the SHU.
CREATE VIEW RL_Awal AS SELECT KodeAkun, NamaAkun, CASE WHEN CID = 5 THEN -Saldo_Awal ELSE Saldo_Awal END AS Saldo_Awal FROM Akun_Awal WHERE LR = 1;
-- The version 1.0 database (Ver below) had these views. The upgrade drops them (DROP_VIEW, and the
-- CREATE_VIEW steps whose failed drop is logged) and makes them again from SQL/; until then they
-- only stand in for the old versions.
CREATE VIEW TBS_Transaksi_Bulanan AS SELECT 1 AS Versi_1_0;
CREATE VIEW Saldo_PI AS SELECT 1 AS Versi_1_0;
CREATE VIEW Anggota_Jasa_Tahunan_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW Piutang_B_Anuitas AS SELECT 1 AS Versi_1_0;
CREATE VIEW Piutang_B_Nasabah_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBS_Nasabah_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBJ_Nasabah_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBJ_Nasabah_QB AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBJ_Nasabah_QB1 AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBJ_Nasabah_QB2 AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBS_Bunga_Bulanan1 AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBS_Bunga_Bulanan AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBS_Sum_Transaksi AS SELECT 1 AS Versi_1_0;
CREATE VIEW Piutang_B_Header_Tahunan AS SELECT 1 AS Versi_1_0;
CREATE VIEW Akun_Daftar_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW PIUTANG_B_Tunggakan_Bln AS SELECT 1 AS Versi_1_0;
CREATE VIEW PIUTANG_B_Tunggakan_Bln_1 AS SELECT 1 AS Versi_1_0;
CREATE VIEW PIUTANG_B_Tunggakan_Bln_2 AS SELECT 1 AS Versi_1_0;
CREATE VIEW KRK_Nasabah_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBB_Nasabah_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBB_Sum_Transaksi AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBB_Transaksi_Bulanan AS SELECT 1 AS Versi_1_0;
CREATE VIEW TBB_Bunga_Bulanan AS SELECT 1 AS Versi_1_0;
CREATE VIEW Administrasi_Kredit_Q AS SELECT 1 AS Versi_1_0;
CREATE VIEW Klasifikasi_Detail AS SELECT 1 AS Versi_1_0;
CREATE VIEW rpt_Neraca_Vertical AS SELECT 1 AS Versi_1_0;
CREATE VIEW rpt_Neraca_Sandi AS SELECT 1 AS Versi_1_0;
CREATE VIEW rpt_Neraca_LR AS SELECT 1 AS Versi_1_0;
CREATE VIEW rpt_LR_Sandi AS SELECT 1 AS Versi_1_0;

-- ===================== Seed rows =====================
INSERT INTO Ver VALUES('1');
INSERT INTO System (NamaPerusahaan, Unit, Deskripsi, Alamat, Tlp, Promo, Port_SMS, Web_ID, WA) VALUES('KSP Contoh', 'Kantor Pusat', 'Koperasi Simpan Pinjam', 'Jl. Contoh No. 1', '0361-000000', 'Ayo menabung', 'COM1', '', 0);
INSERT INTO TBL_Pengurus VALUES('Denpasar', 'Ketua Contoh', 'Sekretaris Contoh', 'Bendahara Contoh', 'Kabag Kredit Contoh', 'Kabag Simpanan Contoh');
INSERT INTO My_Setting (PB_Denda, TBS_Saldo_Minimum, PB_Perhitungan_Denda, Toleransi, TBS_Saldo_Minimum_Bunga, TBJ_Pajak_Min, TBS_SMS_Min) VALUES(0, 10000, 'Angsuran', 0, 0, 0, 0);
INSERT INTO Users VALUES('admin', 'Administrator', '21232f297a57a5a743894a0e4a801fc3', 'Administrator');
INSERT INTO Hak_Akses VALUES('Administrator', 1,1,1,1,1,1, 1,1,1,1, 1,1,1, 1,1,1,1,1, 1,1, 1,1,1,1, 1,1,1,1,1,1,1, 1,1,1,1, 1,1,1, 1,1,1,1,1, 1,1,1, 1,1,1,1,1,1, 1,1,1,1, 1,1,1,1,1,1, 1,1,1,1,1, 1);

INSERT INTO Akun_Category VALUES(1, 'AKTIVA');
INSERT INTO Akun_Category VALUES(2, 'PASIVA');
INSERT INTO Akun_Category VALUES(3, 'MODAL');
INSERT INTO Akun_Category VALUES(4, 'PENDAPATAN');
INSERT INTO Akun_Category VALUES(5, 'BIAYA');
INSERT INTO Akun_Group VALUES('11', 1, 'AKTIVA LANCAR');
INSERT INTO Akun_Group VALUES('21', 2, 'KEWAJIBAN LANCAR');
INSERT INTO Akun_Group VALUES('22', 2, 'SIMPANAN BERJANGKA');
INSERT INTO Akun_Group VALUES('23', 2, 'MODAL/EQUITY');
INSERT INTO Akun_Group VALUES('41', 4, 'PENDAPATAN OPERASIONAL');
INSERT INTO Akun_Group VALUES('44', 4, 'PENDAPATAN LAIN');
INSERT INTO Akun_Group VALUES('51', 5, 'BIAYA OPERASIONAL');
INSERT INTO Akun_Group VALUES('55', 5, 'BIAYA BUNGA');
INSERT INTO Akun_Header VALUES('111101', '11', 'KAS DAN BANK');
INSERT INTO Akun_Header VALUES('111103', '11', 'PIUTANG REKENING KORAN');
INSERT INTO Akun_Header VALUES('112101', '11', 'PIUTANG ANGGOTA');
INSERT INTO Akun_Header VALUES('113101', '11', 'PENDAPATAN YMH DITERIMA');
INSERT INTO Akun_Header VALUES('211101', '21', 'SIMPANAN');
INSERT INTO Akun_Header VALUES('212101', '21', 'HUTANG LAIN-LAIN');
INSERT INTO Akun_Header VALUES('221101', '22', 'SIMPANAN BERJANGKA');
INSERT INTO Akun_Header VALUES('223101', '23', 'MODAL SENDIRI');
INSERT INTO Akun_Header VALUES('411101', '41', 'PENDAPATAN PINJAMAN');
INSERT INTO Akun_Header VALUES('441101', '44', 'PENDAPATAN REKENING KORAN');
INSERT INTO Akun_Header VALUES('441102', '44', 'PENDAPATAN LAIN-LAIN');
INSERT INTO Akun_Header VALUES('511101', '51', 'BIAYA OPERASIONAL');
INSERT INTO Akun_Header VALUES('551101', '55', 'BIAYA BUNGA');
-- CID, GID, HID, KodeAkun, NamaAkun, Normal_Post, Saldo_Awal, CF, MT, NR, LR, PM, A_Kas, Sandi
INSERT INTO Akun_Daftar VALUES(1, '11', '111101', '1101', 'Kas', 'Debet', 0, 1, 1, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(1, '11', '111101', '1111011001', 'Bank BPD', 'Debet', 0, 1, 1, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(1, '11', '111103', '1111031001', 'Piutang Rekening Koran', 'Debet', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(1, '11', '112101', '1121011001', 'Piutang Bulanan', 'Debet', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(1, '11', '112101', '1121011002', 'Piutang Musiman', 'Debet', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(1, '11', '113101', '1131011001', 'Pendapatan Bunga YMH Diterima', 'Debet', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '211101', '2111011001', 'Simpanan Sukarela', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '211101', '2111011002', 'Tabungan Wajib', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '211101', '2111011003', 'Simpanan Berjangka (Deposito)', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '212101', '2121011001', 'Hutang Pajak Bunga', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '212101', '2121011002', 'Titipan Notaris', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '212101', '2121011003', 'Titipan Asuransi', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '21', '212101', '2121011004', 'Hutang PPOB', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '22', '221101', '2211011001', 'Tabungan Berjangka', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '23', '223101', '2231011001', 'Simpanan Pokok', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '23', '223101', '2231011002', 'Simpanan Wajib', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '23', '223101', '2231011003', 'Simpanan Sukarela Anggota', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '23', '223101', '2231014000', 'Laba Ditahan', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(2, '23', '223101', '2231015000', 'SHU', 'Kredit', 0, 0, 0, 1, 0, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '41', '411101', '4111011001', 'Pendapatan Bunga Pinjaman', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '41', '411101', '4111011002', 'Pendapatan Denda', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '41', '411101', '4111011003', 'Pendapatan Administrasi', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '44', '441101', '4411011001', 'Pendapatan Bunga Rekening Koran', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '44', '441101', '4411011002', 'Pendapatan Denda Rekening Koran', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '44', '441102', '4411021004', 'Pendapatan Materai', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(4, '44', '441102', '4411021005', 'Pendapatan PPOB', 'Kredit', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(5, '51', '511101', '5111011001', 'Biaya Persediaan', 'Debet', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(5, '55', '551101', '5511011001', 'Biaya Bunga Tabungan Berjangka', 'Debet', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(5, '55', '551101', '5511011002', 'Biaya Bunga Simpanan Sukarela', 'Debet', 0, 0, 0, 0, 1, 0, NULL, NULL);
INSERT INTO Akun_Daftar VALUES(5, '55', '551101', '5511011003', 'Biaya Bunga Deposito', 'Debet', 0, 0, 0, 0, 1, 0, NULL, NULL);

-- Settings: ordinals 1-25 are read by position (MDI_Parent.Read_Setting); 0 (Kas) is never read.
INSERT INTO Settings VALUES('1101', '1121011001', '1121011002', '1131011001', '4111011001', '4111011002', '4111011003', '2111011002', '2111011001', '5511011002', '2111011003', '5511011003', '5111011001', '2231014000', '2231011001', '2231011002', '2231011003', '2211011001', '5511011001', '1111031001', '4411011001', '4411011002', '5511011001', '4411021004', '2121011002', '2121011003', '2121011001', '2121011004', '4411021005', '1111011001');

INSERT INTO Anggota_Simpanan_Jenis VALUES('1', 'Simpanan Pokok');
INSERT INTO Anggota_Simpanan_Jenis VALUES('2', 'Simpanan Wajib');
INSERT INTO Anggota_Simpanan_Jenis VALUES('3', 'Simpanan Sukarela');
INSERT INTO TBS_Jenis_Trx VALUES('1001', 'Setoran', 'Kredit');
INSERT INTO TBS_Jenis_Trx VALUES('1002', 'Pemindahan Saldo', 'Kredit');
INSERT INTO TBS_Jenis_Trx VALUES('1003', 'Transfer In', 'Kredit');
INSERT INTO TBS_Jenis_Trx VALUES('2001', 'Penarikan', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('2002', 'Penutupan', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('2003', 'Auto Debet', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('2004', 'Transfer', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('2005', 'Trasnfer Antar Bank', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('3001', 'Bunga Deposito', 'Kredit');
INSERT INTO TBS_Jenis_Trx VALUES('4001', 'Bunga', 'Kredit');
INSERT INTO TBS_Jenis_Trx VALUES('4002', 'Administrasi', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('4003', 'Pajak Bunga', 'Debet');
INSERT INTO TBS_Jenis_Trx VALUES('5001', 'E-Comerce', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('1000', 'Pembukaan', 'Kredit');
INSERT INTO KRK_Jenis_Trx VALUES('1001', 'Setoran', 'Kredit');
INSERT INTO KRK_Jenis_Trx VALUES('1002', 'Pemindahan Saldo', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('2001', 'Realisasi', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('2002', 'Penutupan', 'Kredit');
INSERT INTO KRK_Jenis_Trx VALUES('4001', 'Bunga RC', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('4002', 'Administrasi RC', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('4003', 'Adm Perpanjangan', 'Debet');
INSERT INTO KRK_Jenis_Trx VALUES('5001', 'Bunga Giro', 'Kredit');
INSERT INTO KRK_Jenis_Trx VALUES('5002', 'Pajak Bunga Giro', 'Debet');
INSERT INTO TBB_Jenis_Trx VALUES('1001', 'Setoran', 'Kredit');
INSERT INTO TBB_Jenis_Trx VALUES('2001', 'Penarikan', 'Debet');
INSERT INTO TBB_Jenis_Trx VALUES('4001', 'Bunga', 'Kredit');
INSERT INTO TBB_Jenis_Trx VALUES('4002', 'Administrasi', 'Debet');
INSERT INTO PIUTANG_B_Jenis VALUES('1', 'Menetap');
INSERT INTO PIUTANG_B_Jenis VALUES('2', 'Menurun');
INSERT INTO PIUTANG_B_Jenis VALUES('3', 'Anuitas');
INSERT INTO PIUTANG_B_Jenis VALUES('4', 'Harian');
INSERT INTO Piutang_B_Sektor VALUES('PERDAGANGAN');
INSERT INTO Piutang_B_Sektor VALUES('PERTANIAN');
INSERT INTO Piutang_B_Sektor VALUES('JASA');
INSERT INTO Piutang_B_Alokasi VALUES('MODAL KERJA');
INSERT INTO Piutang_B_Alokasi VALUES('INVESTASI');
INSERT INTO Piutang_B_Alokasi VALUES('KONSUMSI');
INSERT INTO Piutang_B_Kelompok VALUES('UMUM');
INSERT INTO Klasifikasi VALUES(1, 'Lancar');
INSERT INTO Klasifikasi VALUES(2, 'Kurang Lancar');
INSERT INTO Klasifikasi VALUES(3, 'Diragukan');
INSERT INTO Klasifikasi VALUES(4, 'Macet');
INSERT INTO TBS_Jenis VALUES('Umum', 3, 0, 100000, 2000);
INSERT INTO TBB_Jenis VALUES('Umum', 6, 12, 50000);
INSERT INTO Wilayah VALUES('01', 'Pusat');
INSERT INTO TBS_Kolektor VALUES('K01', 'Kolektor Contoh', 'Jl. Contoh No. 2');
INSERT INTO SMS_Format VALUES('TBS_Trx', '(Now)#Rek (NoRek) a.n (Nama)#(Jenis_Trx) Rp (Nominal)#Saldo Rp (Saldo)#No (No_Trx)');
INSERT INTO SMS_Format VALUES('TBB_Trx', '(Now)#Rek (NoRek) a.n (Nama)#(Jenis_Trx) Rp (Nominal)#Saldo Rp (Saldo)#No (No_Trx)');
INSERT INTO SMS_Format VALUES('PB_Trx', '(Now)#Pinjaman (NoRek) a.n (Nama)#Angsuran Rp (Nominal)#Sisa Rp (Saldo)#No (No_Trx)');
INSERT INTO SMS_Format VALUES('KRK_Trx', '(Now)#Rek Koran (NoRek) a.n (Nama)#(Jenis_Trx) Rp (Nominal)#Saldo Rp (Saldo)#No (No_Trx)');
INSERT INTO SMS_Format VALUES('TBS_Blast', 'Yth (Nama), saldo tabungan (NoRek) Rp (Saldo)');
INSERT INTO SMS_Format VALUES('PB_Blast', 'Yth (Nama), angsuran pinjaman (NoRek) jatuh tempo, mohon segera dibayar');
INSERT INTO MoPulPostpaidResponse VALUES('00', 'Sukses', 'Sukses');
INSERT INTO MoPulPostpaidResponse VALUES('05', 'Transaksi Pending', 'Pending');
INSERT INTO MoPulPostpaidResponse VALUES('06', 'Transaksi Gagal', 'Gagal');
INSERT INTO MoPulPostpaidResponse VALUES('11', 'Ref ID Sudah Dipakai', 'Gagal');
INSERT INTO MopulPricelistPostpaid VALUES('PLNPOSTPAID', 'PLN Pascabayar', 'pascabayar');
INSERT INTO MopulPricelistPostpaid VALUES('TELEPON', 'Telepon Rumah', 'internet');
INSERT INTO MopulPricelistPostpaid VALUES('TVKABEL', 'TV Kabel', 'tv');
INSERT INTO MopulPricelistPostpaid VALUES('ANGSURAN', 'Angsuran Pembiayaan', 'finance');
INSERT INTO MopulPricelistPostpaid VALUES('PDAM', 'PDAM', 'pdam');
INSERT INTO MopulPricelistPostpaid VALUES('PBB', 'PBB', 'pbb');
INSERT INTO MoPulPriceList VALUES('htelkomsel10000', 'Pulsa 10.000', 10500, 10500, 'pulsa');
INSERT INTO MoPulPriceList VALUES('hpln20000', 'Token Listrik 20.000', 20300, 20300, 'pln');
