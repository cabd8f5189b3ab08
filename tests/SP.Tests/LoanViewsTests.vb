''' <summary>Loan views: the fine in bills and arrears, the arrears report view, extensions in the loan view.</summary>
Public Class LoanViewsTests
    Inherits TestBase

    ''' <summary>Realised on the first of the month three months ago: three instalments are late.</summary>
    Private ReadOnly Realisasi As Date = GetFirstDayOfMonth(Date.Today).AddMonths(-3)

    ''' <summary>A flat ("Menetap") loan of 1,200,000 over 12 months at 2%: 124,000 a month.</summary>
    Private Sub Pinjaman()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone,TelegramID) VALUES('N001','Budi','Jl. Mawar 1','0812','')")
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,Jenis,Realisasi,JW,JT,Pinjaman,Bunga,Angsuran,Adm,Materai,Tab_Wajib,TBS_Rek,Data_Lama,Jurnal_ID,Kas_ID) VALUES('00000001','N001','1','" &
             Realisasi.ToString("yyyy-MM-dd") & "',12,'" & Realisasi.AddMonths(12).ToString("yyyy-MM-dd") & "',1200000,2,124000,0,0,0,'',0,'Auto','1101')")
    End Sub

    ''' <summary>Opens Transaksi > Kredit > Perpanjangan and enters the loan's account.</summary>
    Private Function Perpanjang() As PB_Perpanjang
        ' The menu opens the screen inside the main window, so that window is shown first.
        Forms.MDI_Parent.Show()
        Forms.MDI_Parent.mnuPBPerpanjang.PerformClick()
        Dim f As PB_Perpanjang = Forms.PB_Perpanjang
        f.txtNo_Rek.Text = "00000001"
        Enter(f, "txtNo_Rek")
        Return f
    End Function

    <Fact>
    Public Sub Bill_And_Arrears_Of_A_Loan_Three_Months_Late_Carry_The_Fine()
        Pinjaman()
        Exec("UPDATE My_Setting SET PB_Denda=1")
        Dim Denda As String = ""
        UI(Sub() Denda = Perpanjang().txtTunggakanDenda.Text)
        ' 1% of the 124,000 instalment for each of the 3 late months.
        Assert.Equal(Format(3720D, "###,##0"), Denda)
        ' Proses Tagihan bills to the end of next month (4 instalments) and fines all but the last.
        UI(Sub() Forms.MDI_Parent.ProsesTagihanToolStripMenuItem.PerformClick())
        Dim Bill As DataRow = Table("SELECT Pokok,Denda FROM PB_Multi_Payment WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal(400000D, CDec(Bill("Pokok")))
        Assert.Equal(3720D, CDec(Bill("Denda")))
    End Sub

    <Fact>
    Public Sub Tunggakan_Report_View_Lists_The_Late_Loan()
        Pinjaman()
        UI(Sub() Forms.MDI_Parent.mnuTunggakanByNoRek.PerformClick())
        Assert.Contains("{Piutang_B_Tunggakan.Sisa} > 0", cryRpt.Describe())
        Dim Row As DataRow = Table("SELECT Nama_Nasabah,Sisa,Bulan FROM Piutang_B_Tunggakan WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal("Budi", Row("Nama_Nasabah"))
        Assert.Equal(1200000D, CDec(Row("Sisa")))
        Assert.Equal(3, CInt(Row("Bulan")))
    End Sub

    <Fact>
    Public Sub Extension_Of_Six_Months_Shows_The_New_Term_And_Due_Date()
        Pinjaman()
        ' "Print Bukti?": No saves without printing.
        Answer(MsgBoxResult.No)
        Dim Piutang As Decimal, JW As String = "", JT As Date
        UI(Sub()
               Dim f As PB_Perpanjang = Perpanjang()
               f.txtJW.Text = "6"
               Enter(f, "txtJW")
               f.txtAdm.Text = "50000"
               Enter(f, "txtAdm")
               f.txtCash.Text = "0"
               Enter(f, "txtCash")
               Piutang = CDec(f.txtPiutang.Text)
               f.btnSimpan.PerformClick()
               f = Perpanjang()
               JW = f.txtJW2.Text
               JT = f.dtJT_New.Value.Date
           End Sub)
        Assert.Equal("18", JW)
        Assert.Equal(Realisasi.AddMonths(18), JT)
        ' The unpaid bill is added to the loan; the balance counts it once.
        Dim Loan As DataRow = Table("SELECT Pinjaman,Sisa FROM Piutang_B_Nasabah_Q WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal(1200000D + Piutang, CDec(Loan("Pinjaman")))
        Assert.Equal(1200000D + Piutang, CDec(Loan("Sisa")))
    End Sub
End Class
