''' <summary>The database upgrade (DB_Upgrade) and the rules of the views it makes from SQL/.</summary>
Public Class UpgradeTests
    Inherits TestBase

    ''' <summary>
    ''' Quotes a date as a yyyy-MM-dd SQL literal, as the term-savings tests do.
    ''' </summary>
    Private Shared Function Tgl(ByVal d As Date) As String
        Return "'" & Format(d, "yyyy-MM-dd") & "'"
    End Function

    <Fact>
    Public Sub Fresh_Database_Gets_Every_View_An_Empty_Log_And_The_App_Version()
        ' The file does not exist yet, so the upgrade starts from an empty database.
        Settings.DBName = Path.Combine(Folder, "Baru.db")
        Dim Logs As New List(Of String)
        UI(Sub()
               ' A second run meets every view made by the first.
               For Run As Integer = 1 To 2
                   With Forms.DB_Upgrade
                       .Show()
                       .StartButton.PerformClick()
                       ' Each run's log is read, and both logs must be empty, so joining them with
                       ' a bar gives exactly "|".
                       Logs.Add(File.ReadAllText(.FileName))
                   End With
               Next
               Forms.DB_Upgrade.Close()
           End Sub)
        Assert.Equal("|", String.Join("|", Logs))
        ' Each script in SQLFile must run without error; a CREATE VIEW script is replaced by a
        ' SELECT from the view named after its file, which shows that the view exists and can be
        ' queried.
        For Each Script As String In Directory.GetFiles(SQLFile)
            Dim Sql As String = File.ReadAllText(Script)
            If Sql.StartsWith("CREATE VIEW") Then Sql = "SELECT * FROM " & Path.GetFileNameWithoutExtension(Script)
            Table(Sql)
        Next
        ' Val turns the stored DB_Ver into a number for comparison with AppVer.
        Assert.Equal(AppVer, Val(Table("SELECT DB_Ver FROM Ver").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub Savings_Balance_Is_Opening_Plus_Credits_Less_Debits()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah) VALUES('N1','Budi')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',20000,1,'000',0,'Umum')")
        ' Opening 20,000 plus a 100,000 credit, less a 30,000 debit, gives the 90,000 expected as
        ' the previous balance, with no message box raised.
        Exec("INSERT INTO TBS_Transaksi VALUES('T1','00000001'," & Tgl(Today) & ",'1001',0,100000,120000,'Setoran','Auto','admin','1101',NULL)")
        Exec("INSERT INTO TBS_Transaksi VALUES('T2','00000001'," & Tgl(Today) & ",'2001',30000,0,90000,'Tarik','Auto','admin','1101',NULL)")
        Dim Saldo As String = ""
        UI(Sub()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   Saldo = .txtSaldo_Lalu.Text
               End With
           End Sub)
        Assert.Equal(Format(90000D, "###,##0"), Saldo)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub Balance_Sheet_Balances_After_A_Journal()
        ' One balanced journal puts 1,000 on the debit side of 1101 (Kas) and on the credit side
        ' of 4111011001; the report must show 1,000 of assets and of income, with both sides
        ' equal.
        Exec("INSERT INTO Jurnal_Detail VALUES(1," & Tgl(Today) & ",1,'1101','Kas',1000,0,'Bunga',0)")
        Exec("INSERT INTO Jurnal_Detail VALUES(1," & Tgl(Today) & ",2,'4111011001','Pendapatan Bunga',0,1000,'Bunga',0)")
        Dim Report As Report_Accounting = Nothing
        UI(Sub()
               Report = Forms.Report_Accounting
               Report.Show()
               Report.btnRefresh.PerformClick()
           End Sub)
        Assert.Equal(1000.0, Report.Aktiva)
        Assert.Equal(Report.Aktiva, Report.Passiva)
        Assert.Equal(1000.0, Report.Pendapatan)
    End Sub

    <Fact>
    Public Sub Loan_Arrears_Count_Months_Due_Less_Instalments_Paid()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah) VALUES('N1','Budi')")
        ' This Jenis 2 loan was paid out three months ago; its one paid instalment of 124,000
        ' splits into 100,000 principal and 24,000, which is 2 % of 1,200,000.
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,Jenis,Realisasi,JW,Pinjaman,Bunga,Angsuran) VALUES('P1','N1','2'," & Tgl(Today.AddMonths(-3)) & ",12,1200000,2,124000)")
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Pokok,Bunga,Denda,Jumlah) VALUES('H1','P1',1," & Tgl(Today.AddMonths(-2)) & ",100000,24000,0,124000)")
        Dim Pokok As String = "", Bunga As String = ""
        UI(Sub()
               With Forms.PB_Peringatan
                   .txtNo_Rek.Text = "P1"
                   .CEK_Nasabah()
                   Pokok = .txtPokok.Text
                   Bunga = .txtBunga.Text
               End With
           End Sub)
        ' Three instalments are due and one is paid: two of 100,000, interest 2% of 1,100,000 each.
        Assert.Equal(Format(200000D, "###,##0"), Pokok)
        Assert.Equal(Format(44000D, "###,##0"), Bunga)
    End Sub
End Class
