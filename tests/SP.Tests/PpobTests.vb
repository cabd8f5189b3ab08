''' <summary>The PPOB stand-in (stubs/PPOB) on 127.0.0.1:8999 for one test class, offering version 99.</summary>
Public Class PpobStandIn
    Implements IDisposable
    ''' <summary>
    ''' The process is kept so Dispose can end it. IClassFixture creates one instance for the whole
    ''' test class.
    ''' </summary>
    Private ReadOnly Provider As Process

    Public Sub New()
        ' The search first checks the test output folder. After that, each parent folder is
        ' checked for stubs/PPOB/bin/Release/net48/PPOB.exe, until GetDirectoryName returns
        ' Nothing at the root.
        Dim Exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PPOB.exe")
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Exe) OrElse Folder Is Nothing
            Exe = Path.Combine(Folder, "stubs", "PPOB", "bin", "Release", "net48", "PPOB.exe")
            ' BaseDirectory ends with a separator, and GetDirectoryName of a path with a trailing
            ' separator returns that same folder. Without TrimEnd the first step would not move up
            ' a level.
            Folder = Path.GetDirectoryName(Folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        If Not File.Exists(Exe) Then Throw New FileNotFoundException("Build stubs/PPOB/PPOB.vbproj first.", "PPOB.exe")
        ' The executable runs under mono and receives the version, download link and note. The
        ' update test expects version 99 and the note Perbaikan in the dialog.
        Provider = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ lattest=99 link=http://127.0.0.1:8999/download/SP.zip note=Perbaikan") With {
                                 .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Construction waits for the process to write its first line of standard output before any
        ' test in the class runs.
        Provider.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill ends the provider process, and Dispose then releases the Process object.
        Provider.Kill()
        Provider.Dispose()
    End Sub
End Class

''' <summary>PPOB through the stand-in provider, and the update check.</summary>
Public Class PpobTests
    Inherits TestBase
    Implements IClassFixture(Of PpobStandIn)

    ''' <summary>The provider and update addresses at their defaults, which point at the stand-in.</summary>
    Public Sub New()
        ' This runs before every test, so a setting that an earlier test changed does not carry
        ' over.
        For Each Name In {"PPOB_URL", "PPOB_URL_Bill", "Update_URL"}
            Settings(Name) = Settings.Properties(Name).DefaultValue
        Next
    End Sub

    ''' <summary>Opens MoPul and asks the stand-in for a bill of customer 5500123 (product ZZTEST).</summary>
    Private Sub Inquiry()
        ' Two tests use this helper. Pressing btnTopup with a postpaid product sends the inquiry,
        ' and the bill then appears in Postpaid_Result.
        With Forms.MoPul
            .Show()
            .btnPascaBayar.PerformClick()
            .cboTipe.SelectedValue = "ZZTEST"
            .txtNumber.Text = "5500123"
            .btnTopup.PerformClick()
        End With
    End Sub

    <Fact>
    Public Sub Inquiry_Stores_The_Bill()
        ' The price list needs a ZZTEST row, otherwise cboTipe cannot select that product.
        Exec("INSERT INTO MopulPricelistPostpaid VALUES('ZZTEST','Tagihan Uji','pascabayar')")
        UI(Sub()
               Inquiry()
               ' The form shows a total of 102,500, while the stored nominal is 100,000.
               Assert.Equal(Format(102500D, "###,##0"), Forms.Postpaid_Result.txtTotal.Text)
           End Sub)
        ' Single fails if the inquiry stored no row or more than one row for the number.
        Dim Bill = Table("SELECT code, tr_name, nominal, selling_price, response_code, tgl_bayar FROM MoPulPostpaid WHERE hp='5500123'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("ZZTEST", Bill("code"))
        Assert.Equal("PELANGGAN 5500123", Bill("tr_name"))
        Assert.Equal(100000D, Bill("nominal"))
        Assert.Equal("00", Bill("response_code"))
        ' The payment date stays empty because the bill has only been inquired, not paid.
        Assert.Equal("", Bill("tgl_bayar"))
    End Sub

    <Fact>
    Public Sub Unpaid_Payment_Leaves_Savings_Unchanged()
        Exec("INSERT INTO TBLNasabah VALUES('N1',0,'-','Budi Santoso','Jl. Mawar','Denpasar','Bali','Petani','0812','Denpasar','1990-01-01','Hindu','Pria','01',NULL,NULL,NULL,0,0)")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',500000,1,'000',0,'Umum')")
        Exec("INSERT INTO MopulPricelistPostpaid VALUES('ZZTEST','Tagihan Uji','pascabayar')")
        ' The bill opens as a child of the main window, which must be shown for its button to work.
        Answer(MsgBoxResult.No)
        UI(Sub() Forms.MDI_Parent.Show())
        Answer(MsgBoxResult.Yes)
        Messages.Clear()
        UI(Sub()
               Forms.MoPul.Show()
               With Forms.MoPul
                   .cboCaraBayar.Text = "Tabungan"
                   .txtNo_Rek.Text = "00000001"
                   ' These are called directly so the account and its guarantee are loaded just as
                   ' they would be after typing the account number.
                   .CEK_Rekening()
                   .CEK_Jaminan()
               End With
               Inquiry()
               Forms.Postpaid_Result.btnBayar.PerformClick()
           End Sub)
        Assert.Equal(2, Messages.Count)
        ' The savings balance stays at the seeded 500,000. No savings or MoPul transaction rows
        ' are written.
        Assert.Equal(500000D, Table("SELECT Saldo FROM TBS_Nasabah_Q WHERE No_Rek='00000001'").Rows(0)(0))
        Assert.Equal(0, Table("SELECT * FROM TBS_Transaksi").Rows.Count)
        Assert.Equal(0, Table("SELECT * FROM MoPul_Transaksi").Rows.Count)
    End Sub

    ''' <summary>The price comes from the reloaded list; a refused top-up is kept with its status but not booked.</summary>
    <Fact>
    Public Sub Refused_Topup_Is_Recorded_But_Not_Booked()
        UI(Sub()
               With Forms.MoPul
                   .Show()
                   ' This is the product type selected before any reload.
                   Assert.Equal("Pulsa/Data", .cboTipe.Text)
                   ' The reload fills the price lists from the provider. The last assertion counts
                   ' six postpaid entries besides ZZTEST after it.
                   .btnReload.PerformClick()
                   .txtNumber.Text = "081234567890"
                   .txtKodePulsa.Text = "10"
                   .btnTopup.PerformClick()
                   Assert.Contains("GAGAL", .RTBResponse.Text)
               End With
           End Sub)
        Dim Topup = Table("SELECT code, hp, selling_price, status FROM MoPulPrepaid").Rows.Cast(Of DataRow).Single()
        Assert.Equal("htelkomsel10000", Topup("code"))
        Assert.Equal(10500D, Topup("selling_price"))
        ' The refused top-up is stored with status "2" while the response box shows GAGAL. Its
        ' price of 10,500 comes from the reloaded list.
        Assert.Equal("2", Topup("status"))
        Assert.Equal(0, Table("SELECT * FROM MoPul_Transaksi").Rows.Count)
        Assert.Equal(6, Table("SELECT * FROM MopulPricelistPostpaid WHERE Code<>'ZZTEST'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Update_Check_With_Newer_Version_Shows_Dialog_Updater()
        Dim Shown As String = Nothing
        UI(Sub()
               ' The tick reads the update dialog and presses Cancel, so the menu click that
               ' opened the dialog can return and the UI call can finish.
               Dim Closer As New Timer With {.Interval = 100}
               AddHandler Closer.Tick, Sub()
                                           ' ToList copies OpenForms before Cancel is pressed,
                                           ' because closing a form changes that collection.
                                           For Each f In Application.OpenForms.OfType(Of Dialog_Updater).ToList
                                               Shown = f.lblVersi.Text & " " & f.RTB.Text
                                               f.Cancel_Button.PerformClick()
                                           Next
                                       End Sub
               Closer.Start()
               Forms.MDI_Parent.CheckUpdateToolStripMenuItem.PerformClick()
               Closer.Stop()
           End Sub)
        ' The expected text is the version label, a space, and then the note passed to the
        ' provider on the command line.
        Assert.Equal("Versi 99 Tersedia. Update Sekarang? Perbaikan", Shown)
    End Sub

    ''' <summary>A status check answered with a code that the response table lacks gives that code.</summary>
    <Fact>
    Public Sub Status_Check_With_An_Unlisted_Code_Answers_With_The_Code()
        ' With code 06 removed from the response table, the status lookup cannot find a text for
        ' that code.
        Exec("DELETE FROM MoPulPostpaidResponse WHERE Code='06'")
        Dim Reply As String = Nothing
        UI(Sub()
               Forms.MoPul.Show()
               ' The method is called directly with the request id, and its return value is the
               ' reply being checked.
               Reply = Forms.MoPul.Cek_StatusPostpaid("R1")
           End Sub)
        Assert.Equal("Kode 06", Reply)
    End Sub
End Class
