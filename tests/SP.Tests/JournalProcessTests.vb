''' <summary>The daily journal process: the teller screens' "Auto" rows become balanced journals.</summary>
Public Class JournalProcessTests
    Inherits TestBase

    <Fact>
    Public Sub Teller_Rows_Of_The_Day_Become_Balanced_Journals()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone) VALUES('N1','Budi','Jl. Mawar 1','0812')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',0,1,'000',0,'Umum')")
        Answer(MsgBoxResult.No)
        Dim Rek As String = ""
        UI(Sub()
               ' Proses Jurnal Harian and Cross Check open as MDI children.
               Forms.MDI_Parent.Show()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .CEK_Nasabah()
                   .cboJenis.SelectedValue = "1001"
                   .txtNominal.Text = "250000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
               Dim f As PB_Nasabah = Forms.PB_Nasabah
               f.Status = "New"
               f.Show()
               Enter(f, "txtNo_Rek")
               f.Chk_Lama.Checked = False
               f.txtNo_ID.Text = "N1"
               Enter(f, "txtNo_ID")
               f.cboJenis.SelectedValue = "1"
               f.txtBunga.Text = "2"
               f.txtJW.Text = "12"
               f.txtPinjaman.Text = "1200000"
               Enter(f, "txtPinjaman")
               f.txtMaterai.Text = "6000"
               f.btnSimpan.PerformClick()
               Rek = f.txtNo_Rek.Text
               Dim a As PB_Angsuran = Forms.PB_Angsuran
               a.Status = "New"
               a.Show()
               a.txtNo_Rek.Text = Rek
               Enter(a, "txtNo_Rek")
               Enter(a, "txtNo_Angsuran")
               a.txtJumlah.Text = "124000"
               Enter(a, "txtJumlah")
               a.btnSimpan.PerformClick()
           End Sub)
        Answer(MsgBoxResult.Yes)
        Dim Cek As DataTable = Nothing, Kas As String = "", Simpanan As String = "", Aktiva, Passiva As Double
        UI(Sub()
               Forms.MDI_Parent.ProsesJurnalHarianToolStripMenuItem.PerformClick()
               Forms.Proses_Jurnal.btnProses.PerformClick()
               Forms.MDI_Parent.mnuLABB.PerformClick()
               With Forms.Buku_Besar
                   .txtNokun.Text = "1101"
                   .CEK_Akun()
                   .btnRefresh.PerformClick()
                   Kas = .txtSaldo.Text
                   .txtNokun.Text = "2111011001"
                   .CEK_Akun()
                   .btnRefresh.PerformClick()
                   Simpanan = .txtSaldo.Text
               End With
               Forms.MDI_Parent.CrossCheckTransaksiToolStripMenuItem.PerformClick()
               Forms.Cross_Cek.btnRefresh.PerformClick()
               Cek = Forms.Cross_Cek.DG.DataSource
               Forms.MDI_Parent.mnuLAKeuangan.PerformClick()
               Forms.Report_Accounting.btnRefresh.PerformClick()
               Aktiva = Forms.Report_Accounting.Aktiva
               Passiva = Forms.Report_Accounting.Passiva
           End Sub)
        Dim Heads As DataTable = Table("SELECT H.No_Trx, H.Nominal, SUM(D.Debet) AS D, SUM(D.Kredit) AS K FROM Jurnal_Head H JOIN Jurnal_Detail D ON D.No_Trx=H.No_Trx GROUP BY H.No_Trx, H.Nominal")
        Assert.Equal(3, Heads.Rows.Count)
        For Each h As DataRow In Heads.Rows
            Assert.Equal(CDec(h("D")), CDec(h("K")))
            Assert.Equal(CDec(h("Nominal")), CDec(h("D")))
        Next
        For Each Q As String In {"TBS_Transaksi", "PIUTANG_B_Nasabah", "PIUTANG_B_Header"}
            Dim Id As String = Table("SELECT Jurnal_ID FROM " & Q & " WHERE No_Rek IS NOT NULL").Rows(0)(0)
            Assert.Equal(1, Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & Id).Rows.Count)
        Next
        ' Kas: 250,000 in, the loan of 1,200,000 out less 6,000 stamp duty, the instalment of 124,000 in.
        Assert.Equal(Format(-820000D, "###,##0.##"), Kas)
        Assert.Equal(Format(250000D, "###,##0.##"), Simpanan)
        Assert.All(Cek.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(0D, r("Selisih")))
        Assert.Equal(250000D, Cek.Rows(0)("Total_Jurnal"))
        ' Kas and the loan left (1,100,000) against the savings and the 30,000 income.
        Assert.Equal(280000.0, Aktiva)
        Assert.Equal(Aktiva, Passiva)
    End Sub
    <Fact>
    Public Sub Member_Savings_And_Deposit_Interest_Become_Journals()
        Exec("INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat) VALUES(7,'Wayan','Jl. Kenanga 3')")
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone) VALUES('N1','Budi','Jl. Mawar 1','0812')")
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000005','N1',6,0,'2020-01-01',12,10000000,'00','00000009',0,0,1)")
        Settings.TBJ_Pajak_Min = 40000
        UI(Sub()
               Forms.MDI_Parent.Pajak_Bunga_Deposito = 20
               With Forms.Anggota_Simpanan
                   .Status = "New"
                   .Show()
                   .txtNoAnggota.Text = "7"
                   .CEK_Anggota()
                   .txtNominal.Text = "150000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
               Forms.MDI_Parent.mnuTBJ_Bunga.PerformClick()
               Forms.TBJ_Nasabah_List.DG_CLICK()
               Forms.Proses_Jurnal.Show()
               Forms.Proses_Jurnal.btnProses.PerformClick()
           End Sub)
        For Each Q As String In {"SELECT Jurnal_ID FROM Anggota_Simpanan", "SELECT Jurnal_ID FROM TBJ_Bunga_Auto"}
            Dim Id As String = Table(Q).Rows(0)(0)
            Assert.Equal(1, Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & Id).Rows.Count)
        Next
        Dim Lines As DataTable = Table("SELECT KodeAkun,Debet,Kredit FROM Jurnal_Detail")
        Assert.Equal(Lines.Compute("SUM(Debet)", ""), Lines.Compute("SUM(Kredit)", ""))
        UI(Sub()
               With Forms.MDI_Parent
                   Assert.Equal(50000D, Lines.Select("KodeAkun='" & .By_Bunga_deposito & "'")(0)("Debet"))
                   Assert.Equal(10000D, Lines.Select("KodeAkun='" & .Pajak_Bunga & "'")(0)("Kredit"))
                   Assert.Equal(150000D, CDec(Lines.Compute("SUM(Kredit)", "KodeAkun IN ('" & .SimpananPokok & "','" & .SimpananWajib & "','" & .SimpananSukarela & "')")))
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub Savings_Interest_Run_Writes_Its_Journals()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone) VALUES('N1','Budi','Jl. Mawar 1','0812')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Suku_Bunga,Saldo_Min_Bunga,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',12000000,3,0,1,'000',0,'Umum')")
        Settings.Pusat = True
        UI(Sub()
               Forms.MDI_Parent.mnuTBS_Bunga.PerformClick()
               Forms.TBS_Bunga_Auto.btnSimpan.PerformClick()
           End Sub)
        Dim Bunga As Decimal = Table("SELECT Kredit FROM TBS_Transaksi WHERE Kode_Trx='4001'").Rows(0)(0)
        Assert.True(Bunga > 0)
        Dim Lines As DataTable = Table("SELECT KodeAkun,Debet,Kredit FROM Jurnal_Detail")
        UI(Sub()
               Assert.Equal(Bunga, Lines.Select("KodeAkun='" & Forms.MDI_Parent.By_Bunga_SS & "'")(0)("Debet"))
               Assert.Equal(Bunga, Lines.Select("KodeAkun='" & Forms.MDI_Parent.Simpanan_Sukarela & "'")(0)("Kredit"))
           End Sub)
    End Sub
End Class
