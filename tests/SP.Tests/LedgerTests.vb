''' <summary>Ledger: Buku Besar Rekap, the comparative report process and the account and RAT grids.</summary>
Public Class LedgerTests
    Inherits TestBase

    ''' <summary>Saves a BKM of this amount through its entry screen: Kas against income.</summary>
    Private Sub BKM(ByVal Jumlah As Decimal)
        ' Each pass adds one journal row at the same amount: Debet on 1101 first, then Kredit on
        ' 4111011003. Debit and credit therefore match, and Kas grows by Jumlah once per call.
        UI(Sub()
               Dim Form As Form = Forms.Transaksi_Kas_Masuk
               ' Status is set on the default instance before Show. Form refers to that same
               ' instance, so the screen loads already in "New" mode.
               Forms.Transaksi_Kas_Masuk.Status = "New"
               Form.Show()
               For Each Baris In {New With {.Posisi = "Debet", .Akun = "1101"}, New With {.Posisi = "Kredit", .Akun = "4111011003"}}
                   Form.Controls("cmbPosisi").Text = Baris.Posisi
                   Form.Controls("txtNokun").Text = Baris.Akun
                   ' CEK_Akun runs after the account number is typed and before btnTambah adds the
                   ' row. This matches the order a user would follow on the screen.
                   Forms.Transaksi_Kas_Masuk.CEK_Akun()
                   Form.Controls("txtJumlah").Text = Jumlah.ToString
                   CType(Form.Controls("btnTambah"), Button).PerformClick()
               Next
               CType(Form.Controls("btnSimpan"), Button).PerformClick()
           End Sub)
    End Sub

    ''' <summary>Shows the main window, whose children these screens are, and forgets earlier messages.</summary>
    Private Sub Utama()
        ' The No answer applies to prompts raised while the main window opens, and later prompts
        ' get Yes. Clearing Messages leaves only what the test itself raises, which Assert.Empty
        ' relies on.
        Answer(MsgBoxResult.No)
        UI(Sub() Forms.MDI_Parent.Show())
        Answer(MsgBoxResult.Yes)
        Messages.Clear()
    End Sub

    <Fact>
    Public Sub Buku_Besar_Rekap_Lists_The_Account_With_Its_Running_Balance()
        ' Both receipts fall in the same period. The running balance is 100,000 after the first
        ' and 100,000 + 200,000 = 300,000 after the second.
        BKM(100000)
        BKM(200000)
        Utama()
        Dim Rows As New List(Of Object())
        UI(Sub()
               Forms.MDI_Parent.mnuLABB.PerformClick()
               With Forms.Buku_Besar
                   .txtNokun.Text = "1101"
                   .txtNakun.Text = "Kas"
                   .btnRekap.PerformClick()
               End With
               With Forms.Buku_Besar_Rekap
                   .btnRefresh.PerformClick()
                   For Each R As DataGridViewRow In .DGJurnal.Rows
                       ' The placeholder new row is skipped. Cells 3 and 5 hold the entry's amount
                       ' and the balance after it, as the asserts below show.
                       If Not R.IsNewRow Then Rows.Add({R.Cells(3).Value, R.Cells(5).Value})
                   Next
               End With
           End Sub)
        Assert.Empty(Messages)
        Assert.Equal(2, Rows.Count)
        Assert.Equal({100000D, 100000D}, Rows(0))
        Assert.Equal({200000D, 300000D}, Rows(1))
    End Sub

    <Fact>
    Public Sub Buku_Besar_Rekap_Starts_Its_Running_Balance_From_The_Balance_Before_The_Period()
        BKM(100000)
        ' At this point only the first receipt exists, so only it moves back before the period.
        ' The second receipt keeps its own date.
        Exec("UPDATE Jurnal_Detail SET Tanggal='2020-01-01'")
        BKM(200000)
        Utama()
        Dim Saldo As Object = Nothing
        UI(Sub()
               Forms.MDI_Parent.mnuLABB.PerformClick()
               Forms.Buku_Besar.txtNokun.Text = "1101"
               Forms.Buku_Besar.txtNakun.Text = "Kas"
               Forms.Buku_Besar.btnRekap.PerformClick()
               Forms.Buku_Besar_Rekap.btnRefresh.PerformClick()
               ' The first row in the period already carries the earlier 100,000 brought forward,
               ' so its balance is 100,000 + 200,000 = 300,000.
               Saldo = Forms.Buku_Besar_Rekap.DGJurnal.Rows(0).Cells(5).Value
           End Sub)
        Assert.Equal(300000D, Saldo)
    End Sub

    <Fact>
    Public Sub Proses_Komparatif_Stores_The_Month_Balances()
        BKM(100000)
        BKM(200000)
        Utama()
        UI(Sub()
               Forms.MDI_Parent.ProsesLaporanKomparatifToolStripMenuItem.PerformClick()
               Forms.Proses_Komparatif.btnProses.PerformClick()
           End Sub)
        Assert.Contains("Sukses", Messages)
        ' R_NRB is keyed by account and by month written as yyyyMM from today. Kas holds the sum
        ' of both receipts, 300,000.
        Assert.Equal(300000D, Table("SELECT Saldo FROM R_NRB WHERE KodeAkun='1101' AND Bulan='" & Format(Date.Today, "yyyyMM") & "'").Rows(0)(0))
    End Sub

    ''' <summary>Types into the cells of the grid's new row as a user would, then presses the form's Simpan.</summary>
    Private Sub Tambah(ByVal Form As Form, ByVal Values As Dictionary(Of String, String))
        ' DG is found by name among the form's direct controls. NewRowIndex is the blank row at
        ' the bottom, where a user starts a new record.
        Dim DG As DataGridView = Form.Controls("DG")
        Dim Baris As Integer = DG.NewRowIndex
        For Each V In Values
            ' Each dictionary key is a column name. Making the cell current before BeginEdit gives
            ' it the editing control.
            DG.CurrentCell = DG.Rows(Baris).Cells(V.Key)
            DG.BeginEdit(True)
            ' The text goes through the editing control, as typing would, rather than being
            ' assigned to the cell's Value.
            DG.EditingControl.Text = V.Value
        Next
        ' EndEdit commits the last typed cell. Without it the last value would still sit in the
        ' editor when Simpan runs.
        DG.EndEdit()
        CType(Form.Controls("btnSimpan"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub New_Account_Is_Saved_From_The_Grid()
        Utama()
        UI(Sub()
               Forms.MDI_Parent.mnuAccountList.PerformClick()
               Tambah(Forms.Account, New Dictionary(Of String, String) From {{"KodeAkun", "1101099"}, {"NamaAkun", "Kas Kecil"}, {"Normal_Post", "Debet"}})
           End Sub)
        Assert.Contains("Data Tersimpan.", Messages)
        Assert.Equal("Kas Kecil", Table("SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun='1101099'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub New_RAT_Year_Is_Saved_From_The_Grid()
        Utama()
        UI(Sub()
               Forms.MDI_Parent.mnuLAKeuangan.PerformClick()
               Forms.Report_Accounting.btnSetupRAT.PerformClick()
               ' TahunBuku is not entered. The assert below shows it comes out as the current
               ' year.
               Tambah(Forms.RAT, New Dictionary(Of String, String) From {{"Tempat", "Aula"}, {"Jumlah_Anggota", "120"}})
           End Sub)
        Assert.Contains("Data Tersimpan.", Messages)
        Dim R As DataRow = Table("SELECT * FROM RAT").Rows(0)
        Assert.Equal(Date.Today.Year.ToString, R("TahunBuku"))
        Assert.Equal("Aula", R("Tempat"))
    End Sub
End Class
