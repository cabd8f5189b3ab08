''' <summary>Loans and overdraft credit: month-end interest, carry-forward, import, masters, reports.</summary>
Public Class LoansTests
    Inherits TestBase

    ''' <summary>
    ''' This is the last day of last month: the first of this month minus one day.
    ''' </summary>
    Private ReadOnly Akhir As Date = GetFirstDayOfMonth(Date.Today).AddDays(-1)
    ''' <summary>
    ''' This is the account code read from MDI_Parent after the run. It picks the overdraft
    ''' account's line out of the run's journal.
    ''' </summary>
    Private KRK As String

    ''' <summary>Forms open as their own windows: MDI_Parent is not shown under test.</summary>
    Public Sub New()
        Mode = "Basic"
    End Sub

    ''' <summary>An overdraft account opened on the last day of last month with this balance.</summary>
    Private Sub Rekening(ByVal No_Rek As String, ByVal Saldo As Decimal)
        Dim Tgl As String = Akhir.ToString("yyyy-MM-dd")
        ' Suku_Bunga 1.5 and Bunga_Giro 0.5 are the rates the Bunga checks use. A negative
        ' Saldo_Awal means a credit balance.
        Exec("INSERT INTO KRK_Nasabah (No_Rek,No_ID,Nama,Suku_Bunga,Bunga_Giro,Tgl_Buka,JW,JT,[Limit],Adm,Materai,Saldo_Awal,Jaminan,No_PK,Data_Lama,Aktif,Jurnal_ID,Kas_ID,Sektor) " &
             "VALUES('" & No_Rek & "','1','Budi',1.5,0.5,'" & Tgl & "',12,'2099-01-01',20000000,0,0," & Saldo & ",'-','-',0,1,'00','1101','JASA')")
        ' The opening row, code 1000, carries the balance as at Akhir. No_Trx reuses No_Rek so
        ' each account's opening row is distinct.
        Exec("INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam) " &
             "VALUES('" & No_Rek & "','" & No_Rek & "','" & Tgl & "','1000',0,0," & Saldo & ",'Pembukaan Rekening','00','admin','000000000')")
    End Sub

    ''' <summary>Runs the month-end interest from its menu and returns the journal of the run.</summary>
    Private Function ProsesBunga() As DataTable
        UI(Sub()
               Forms.MDI_Parent.mnuKRKBunga.PerformClick()
               Forms.KRK_Bunga.btnSimpan.PerformClick()
               KRK = Forms.MDI_Parent.KRK
           End Sub)
        ' Each interest test opens one account, so there is exactly one row with code 4001 (debit
        ' interest) or 5001 (giro). Its Jurnal_ID names the journal of the run.
        Dim JID As String = Table("SELECT Jurnal_ID FROM KRK_Transaksi WHERE Kode_Trx='4001' OR Kode_Trx='5001'").Rows(0)(0)
        ' Jurnal_ID is joined in unquoted, so it is matched against No_Trx as a number.
        Return Table("SELECT KodeAkun,Debet,Kredit FROM Jurnal_Detail WHERE No_Trx=" & JID)
    End Function

    ''' <summary>Interest on a balance held since the last day of last month, as KRK_Transaksi counts it.</summary>
    Private Function Bunga(ByVal Saldo As Double, ByVal Suku As Double) As Double
        ' The monthly rate is spread over the days of this month and counted up to today. For
        ' 10,000,000 at 1.5 on day 10 of a 30-day month: 10,000,000 × 1.5 / 30 / 100 × 10 =
        ' 50,000.
        Return Saldo * Suku / Date.DaysInMonth(Date.Today.Year, Date.Today.Month) / 100 * Date.Today.Day
    End Function

    <Fact>
    Public Sub KRK_Bunga_Posts_Interest_And_Journal()
        Rekening("K001", 10000000)
        Dim Jurnal As DataTable = ProsesBunga()
        Dim Row As DataRow = Table("SELECT Debet,Saldo,Keterangan FROM KRK_Transaksi WHERE No_Rek='K001' AND Kode_Trx='4001'").Rows(0)
        ' The posted interest may exceed the computed figure by up to Settings.Pembulatan, the
        ' rounding step.
        Assert.InRange(CDbl(Row("Debet")), Bunga(10000000, 1.5), Bunga(10000000, 1.5) + Settings.Pembulatan)
        ' The balance after the run is the opening balance plus the interest debit.
        Assert.Equal(10000000 + Row("Debet"), Row("Saldo"))
        Assert.StartsWith("Bunga RC Bulan", Row("Keterangan"))
        Assert.Equal(Row("Debet"), Jurnal.Select("KodeAkun='" & KRK & "'")(0)("Debet"))
        ' The journal of the run must balance: debits sum to the same as credits.
        Assert.Equal(Jurnal.Compute("SUM(Debet)", ""), Jurnal.Compute("SUM(Kredit)", ""))
    End Sub

    <Fact>
    Public Sub KRK_Bunga_Credits_Giro_On_A_Credit_Balance()
        ' A negative balance is a credit balance, so it earns giro at 0.5 under code 5001. At 0.5
        ' on day 10 of a 30-day month: 4,000,000 × 0.5 / 30 / 100 × 10 ≈ 6,666.67.
        Rekening("K002", -4000000)
        Dim Jurnal As DataTable = ProsesBunga()
        Dim Row As DataRow = Table("SELECT Debet,Kredit,Saldo FROM KRK_Transaksi WHERE No_Rek='K002' AND Kode_Trx='5001'").Rows(0)
        Assert.Equal(0D, Row("Debet"))
        Assert.InRange(CDbl(Row("Kredit")), Bunga(4000000, 0.5), Bunga(4000000, 0.5) + Settings.Pembulatan)
        ' The giro credit pushes the balance further below zero.
        Assert.Equal(-4000000 - Row("Kredit"), Row("Saldo"))
        Assert.Equal(Row("Kredit"), Jurnal.Select("KodeAkun='" & KRK & "'")(0)("Kredit"))
        ' A credit balance gets no debit interest row at all.
        Assert.Equal(0, Table("SELECT * FROM KRK_Transaksi WHERE Kode_Trx='4001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Carry_Forward_Refuses_A_Second_Run()
        Rekening("K003", 7500000)
        ' The carry-forward runs twice in the same month. The second run must be refused with a
        ' "Sudah Diproses" message.
        For i As Integer = 1 To 2
            UI(Sub()
                   Forms.KRK_Pemindahan_Saldo.Show()
                   Forms.KRK_Pemindahan_Saldo.btnProses.PerformClick()
               End Sub)
        Next
        Dim Rows As DataTable = Table("SELECT Kode_Trx,Saldo FROM KRK_Transaksi WHERE Keterangan='Pemindahan Saldo'")
        Assert.Equal(1, Rows.Rows.Count)
        Assert.Equal("1002", Rows.Rows(0)("Kode_Trx"))
        Assert.Contains(Messages, Function(m) m.Contains("Sudah Diproses"))
    End Sub

    <Fact>
    Public Sub Carry_Forward_Takes_Last_Months_Closing_Balance()
        Rekening("K004", 7500000)
        ' This row is dated today with balance 8,000,000, after the month end. The carry-forward
        ' must ignore it and keep the 7,500,000 held at Akhir.
        Exec("INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam) " &
             "VALUES('X1','K004','" & Date.Today.ToString("yyyy-MM-dd") & "','2001',500000,0,8000000,'Realisasi','Auto','admin','235959000')")
        UI(Sub()
               Forms.KRK_Pemindahan_Saldo.Show()
               Forms.KRK_Pemindahan_Saldo.btnProses.PerformClick()
           End Sub)
        Assert.Equal(7500000D, Table("SELECT Saldo FROM KRK_Transaksi WHERE Kode_Trx='1002'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Import_Data_Loads_Two_Loans_From_Xls()
        Dim dt As New DataTable
        dt.Columns.Add("No_Rek")
        dt.Columns.Add("No_ID")
        dt.Columns.Add("Pinjaman", GetType(Decimal))
        dt.Rows.Add("I001", "1", 5000000D)
        dt.Rows.Add("I002", "2", 2500000D)
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Dim File As String = Path.Combine(Folder, "Kredit.xls")
        ' The sheet is named "Kredit", the same as the Source the import screen is given below.
        WriteXLSFile(File, ds, "Kredit")
        UI(Sub()
               With Forms.Import_Data
                   ' Source is set before Show so the screen opens for loan import.
                   .Source = "Kredit"
                   .Show()
                   .txtFile.Text = File
                   .btnImport.PerformClick()
               End With
           End Sub)
        Dim Rows As DataTable = Table("SELECT No_Rek,Pinjaman FROM PIUTANG_B_Nasabah WHERE No_Rek LIKE 'I00%' ORDER BY No_Rek")
        Assert.Equal(2, Rows.Rows.Count)
        ' Rows are ordered by No_Rek, so index 1 is I002 with 2,500,000.
        Assert.Equal(2500000D, Rows.Rows(1)("Pinjaman"))
    End Sub

    <Fact>
    Public Sub Sector_Saved_Is_Offered_In_PB_Nasabah()
        UI(Sub()
               With Forms.PB_Sektor
                   .Show()
                   ' The sector is added straight to the DataTable behind the grid, and Simpan
                   ' writes it. A new PB_Nasabah must then offer it in cboSektor.
                   CType(.DG.DataSource, DataTable).Rows.Add("PERIKANAN")
                   .btnSimpan.PerformClick()
               End With
               With Forms.PB_Nasabah
                   .Status = "New"
                   .Show()
                   Assert.True(.cboSektor.FindStringExact("PERIKANAN") >= 0)
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub KRK_Transaksi_Per_User_Prints_Its_User()
        UI(Sub()
               With Forms.KRK_Transaksi_Per_User
                   .Show()
                   .btnPrint.PerformClick()
               End With
           End Sub)
        Dim Report As String = cryRpt.Describe()
        ' The report receives the user both as parameters and in its record selection on User_ID.
        Assert.Contains("UserID = admin", Report)
        Assert.Contains("UserName = Administrator", Report)
        Assert.Contains("{KRK_Transaksi.User_ID}='admin'", Report)
    End Sub
End Class
