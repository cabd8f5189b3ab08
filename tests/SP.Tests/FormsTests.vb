''' <summary>Existing forms whose handlers or members were missing: PB_Angsuran, Settings, PB_Nasabah, Reports_General.</summary>
Public Class FormsTests
    Inherits TestBase

    ''' <summary>Enters the account, its instalment number and the amount paid, as the cashier does.</summary>
    Private Function Bayar(ByVal Jumlah As String) As PB_Angsuran
        Dim f As PB_Angsuran = Nothing
        UI(Sub()
               f = Forms.PB_Angsuran
               f.Status = "New"
               f.Show()
               f.txtNo_Rek.Text = "00000001"
               Enter(f, "txtNo_Rek")
               Enter(f, "txtNo_Angsuran")
               f.txtJumlah.Text = Jumlah
               Enter(f, "txtJumlah")
           End Sub)
        Return f
    End Function

    <Fact>
    Public Sub Angsuran_Saves_The_Receipt_For_The_Auto_Journal()
        Pinjaman(1)
        Dim f As PB_Angsuran = Bayar("124000"), Bunga As String = "", No_Trx As String = ""
        UI(Sub()
               Bunga = f.txtBunga.Text
               f.btnSimpan.PerformClick()
               No_Trx = f.txtNo_Trx.Text & f.txtNo_Rek.Text
           End Sub)
        Assert.Equal("24,000", Bunga)
        Dim Row As DataRow = Table("SELECT * FROM PIUTANG_B_Header WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal(1, CInt(Row("No_Angsuran")))
        Assert.Equal(100000D, Row("Pokok"))
        Assert.Equal(124000D, Row("Jumlah"))
        Assert.Equal("Auto", Row("Jurnal_ID"))
        Assert.Equal(Date.Today, Row("Tgl_Bayar"))
        Assert.Equal(1, Table("SELECT * FROM PIUTANG_B_Header WHERE No_Trx='" & No_Trx & "' AND No_Rek IS NULL").Rows.Count)
    End Sub

    <Fact>
    Public Sub Angsuran_Underpayment_Is_Carried_To_The_Next_Bill()
        Pinjaman(2)
        Answer(MsgBoxResult.No)
        Dim f As PB_Angsuran = Bayar("30000")
        Assert.Contains(Messages, Function(m) m.Contains("digabung menjadi transaksi selama 2 bulan"))
        UI(Sub() f.btnSimpan.PerformClick())
        Dim Row As DataRow = Table("SELECT * FROM PIUTANG_B_Header WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal(0D, Row("Pokok"))
        Assert.Equal(2, CInt(Row("No_Angsuran")))
        Assert.Equal(18000D, Table("SELECT Jumlah FROM PIUTANG_B_Kurang WHERE Lunas=0").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Settings_Saves_And_Reloads_Values()
        Dim Kota As String = Settings.Kota
        Settings.Layout = "Center"
        UI(Sub()
               With Forms.Settings
                   .Show()
                   .txtKota.Text = "Tabanan"
                   .txtTBSBaris.Text = "7"
                   .txtTBBBaris.Text = "9"
                   .btnSave.PerformClick()
                   .btnClose.PerformClick()
               End With
           End Sub)
        Assert.Equal(7, Settings.TBS_Baris)
        Dim Kota2 As String = "", Layout As String = ""
        UI(Sub()
               Forms.Settings.Show()
               Kota2 = Forms.Settings.txtKota.Text
               Layout = Forms.Settings.cboLayout.Text
           End Sub)
        Assert.Equal("Tabanan", Kota2)
        Assert.Equal("Center", Layout)
        Settings.Kota = Kota
        Settings.Save()
    End Sub

    <Fact>
    Public Sub PB_Nasabah_Saves_A_Loan_With_Its_Illustration()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat) VALUES('N002','Sari','Jl. Melati 2')")
        UI(Sub()
               Dim f As PB_Nasabah = Forms.PB_Nasabah
               f.Status = "New"
               f.Show()
               Enter(f, "txtNo_Rek")
               f.Chk_Lama.Checked = False
               f.txtNo_ID.Text = "N002"
               Enter(f, "txtNo_ID")
               f.cboJenis.SelectedValue = "1"
               f.txtBunga.Text = "2"
               f.txtJW.Text = "12"
               f.txtPinjaman.Text = "1200000"
               Enter(f, "txtPinjaman")
               f.btnSimpan.PerformClick()
               f.IlustrasiPembayaranToolStripMenuItem.PerformClick()
           End Sub)
        Dim Loan As DataRow = Table("SELECT * FROM PIUTANG_B_Nasabah WHERE No_ID='N002'").Rows(0)
        Assert.Equal(1200000D, Loan("Pinjaman"))
        Assert.Equal(100000D, Loan("Angsuran"))
        Assert.Equal("Auto", Loan("Jurnal_ID"))
        Dim Rows As DataTable = Table("SELECT * FROM PIUTANG_B_Ilustrasi WHERE No_Rek='" & Loan("No_Rek") & "' ORDER BY Angsuran_Ke")
        Assert.Equal(12, Rows.Rows.Count)
        Assert.Equal(1200000D, Rows.Compute("SUM(Pokok)", ""))
        Assert.Equal(24000D, Rows.Rows(11)("Bunga"))
        Assert.Equal(0D, Rows.Rows(11)("Sisa"))
    End Sub

    <Fact>
    Public Sub Reports_General_Prints_The_Report_On_Screen()
        Dim Out As New StringWriter, Old As TextWriter = Console.Out
        Console.SetOut(Out)
        UI(Sub()
               ReportType = "PB Kaslifikasi Sumaries"
               Forms.Reports_General.Show()
               Forms.Reports_General.btnPrint.PerformClick()
           End Sub)
        Console.SetOut(Old)
        Assert.Contains("printed: " & Application.StartupPath & "\Report\rptPB_Klasifikasi.rpt", Out.ToString)
        Assert.Contains("Naper = KSP Contoh", Out.ToString)
    End Sub
End Class
