''' <summary>Savings: month-end carry-forward, the transaction list, products and a report screen.</summary>
Public Class SavingsTests
    Inherits TestBase

    ''' <summary>
    ''' The date is formatted as yyyy-MM-dd and wrapped in single quotes, ready to use in SQL.
    ''' </summary>
    Private Shared Function Tgl(ByVal d As Date) As String
        Return "'" & Format(d, "yyyy-MM-dd") & "'"
    End Function

    ''' <summary>Two active accounts and a closed one; account 01 got 100,000 last month.</summary>
    Private Sub Accounts()
        ' Account 00000003 is inactive. Account 00000002 has only an opening balance of 20,000,
        ' and T1 is dated the last day of the previous month.
        Mode = "Basic"
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',0,1,'000',0,'Umum')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000002','N2',20000,1,'000',0,'Umum')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000003','N3',0,0,'000',0,'Umum')")
        Exec("INSERT INTO TBS_Transaksi VALUES('T1','00000001'," & Tgl(GetFirstDayOfMonth(Today).AddDays(-1)) & ",'1001',0,100000,100000,'Setoran','Auto','admin','1101',NULL)")
    End Sub

    ''' <summary>
    ''' The form is shown and processing is pressed once. Tests call this twice to check that the
    ''' second run adds nothing.
    ''' </summary>
    Private Sub Carry_Forward()
        UI(Sub()
               Forms.TBS_Pemindahan_Saldo.Show()
               Forms.TBS_Pemindahan_Saldo.btnProses.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub Carry_Forward_Writes_One_Row_Per_Active_Account()
        Accounts()
        ' A deposit of this month is not part of last month's balance.
        Exec("INSERT INTO TBS_Transaksi VALUES('T2','00000001'," & Tgl(Today) & ",'1001',0,50000,150000,'Setoran','Auto','admin','1101',NULL)")
        Carry_Forward()
        ' Carry-forward rows have code 1002 and are dated the first of the current month.
        Dim dt = Table("SELECT No_Rek, Saldo, Debet, Kredit FROM TBS_Transaksi WHERE Kode_Trx='1002' AND Tgl_Trx=" & Tgl(GetFirstDayOfMonth(Today)) & " ORDER BY No_Rek")
        ' There are two rows, one for each active account. Account 00000001 carries T1's 100,000
        ' and account 00000002 carries its 20,000 opening balance. The Kredit of 0 shows the carry
        ' is not booked as a deposit.
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(100000D, dt.Rows(0)("Saldo"))
        Assert.Equal(20000D, dt.Rows(1)("Saldo"))
        Assert.Equal(0D, dt.Rows(0)("Kredit"))
    End Sub

    <Fact>
    Public Sub Carry_Forward_Runs_Once_A_Month()
        Accounts()
        Carry_Forward()
        Carry_Forward()
        ' The second run adds no rows and reports that the balances were already moved.
        Assert.Equal(2, Table("SELECT No_Trx FROM TBS_Transaksi WHERE Kode_Trx='1002'").Rows.Count)
        Assert.Contains(Messages, Function(m) m.Contains("Sudah Dipindahkan"))
        ' The start-up check no longer offers the carry-forward this month.
        Messages.Clear()
        ' CEK_TBS is called directly. Because it shows no message, it did not offer the
        ' carry-forward again.
        UI(Sub() Forms.MDI_Parent.CEK_TBS())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub List_Opens_The_Chosen_Transaction_For_Editing()
        Accounts()
        Editing = True
        Answer(MsgBoxResult.No)
        UI(Sub()
               With Forms.TBS_Transaksi_List
                   .Show()
                   ' A start date one month back always comes on or before the last day of the
                   ' previous month, so T1 falls within the range.
                   .dtDari.Value = Today.AddMonths(-1)
                   .btnRefresh.PerformClick()
                   Assert.Equal(1, .DG.Rows.Count)
                   .btnEdit.PerformClick()
               End With
               With Forms.TBS_Transaksi
                   Assert.Equal("T1", .txtNo_Trx.Text)
                   Assert.Equal("1001", .cboJenis.SelectedValue)
                   .txtNominal.Text = "75000"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Row = Table("SELECT Kredit, Saldo FROM TBS_Transaksi WHERE No_Trx='T1'").Rows(0)
        Assert.Equal(75000D, Row("Kredit"))
        ' The balance is worked out again from the new amount: 0 plus 75,000.
        Assert.Equal(75000D, Row("Saldo"))
    End Sub

    <Fact>
    Public Sub Interest_Rows_Are_Not_Edited_From_The_List()
        Accounts()
        Exec("INSERT INTO TBS_Transaksi VALUES('T3','00000001'," & Tgl(Today) & ",'4001',0,300,100300,'Bunga','Auto','admin','1101',NULL)")
        UI(Sub()
               With Forms.TBS_Transaksi_List
                   ' With the Bunga filter the list shows only T3, the interest row, and editing
                   ' it is refused with a message.
                   .Status_Transaksi = "Bunga"
                   .Show()
                   .btnRefresh.PerformClick()
                   Assert.Equal(1, .DG.Rows.Count)
                   .btnEdit.PerformClick()
               End With
           End Sub)
        Assert.Contains("Transaksi Bunga tidak dapat diubah di sini.", Messages)
    End Sub

    <Fact>
    Public Sub Saved_Product_Is_Offered_By_TBS_Nasabah()
        UI(Sub()
               With Forms.TBS_Jenis
                   .Show()
                   ' The grid is bound to this table, so rows added or changed here are what
                   ' btnSave stores.
                   Dim dt As DataTable = .DG.DataSource
                   dt.Rows.Add("Pelajar", 2, 10000, 50000, 1000)
                   dt.Rows(0)("Suku_Bunga") = 4
                   .btnSave.PerformClick()
               End With
               With Forms.TBS_Nasabah
                   .Show()
                   ' The account number is unused, so CEK_Rekening treats it as a new account and
                   ' fills cboJenis from the stored products.
                   .txtNo_Rek.Text = "99999999"
                   .CEK_Rekening()
                   Assert.True(.cboJenis.FindStringExact("Pelajar") >= 0)
               End With
           End Sub)
        ' The changed product is replaced, not added again.
        Dim Umum = Table("SELECT Suku_Bunga FROM TBS_Jenis WHERE Jenis='Umum'")
        Assert.Equal(1, Umum.Rows.Count)
        Assert.Equal(4D, Umum.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Edited_Account_Keeps_Its_Old_Data_Flag()
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Suku_Bunga,Saldo_Awal,Aktif,Jurnal_ID,Pajak_Bunga,Potongan_Bulanan,Saldo_Min_Bunga,Kolektor,Adm,Jenis,Pengendapan) VALUES('00000001','N1',2,0,1,'000',0,0,0,'K01',1,'Umum',0)")
        ' The initial-data setting is On Progress while the account is edited; after saving,
        ' Jurnal_ID must still be the seeded "000".
        Settings.Data_Awal = "On Progress"
        Editing = True
        UI(Sub()
               Forms.TBS_Nasabah.Show()
               Enter(Forms.TBS_Nasabah, "txtNo_Rek", "00000001")
               Forms.TBS_Nasabah.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal("000", Table("SELECT Jurnal_ID FROM TBS_Nasabah WHERE No_Rek='00000001'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Collective_Counter_Prints_The_Collectors_Own_Entries()
        Mode = "Basic"
        UI(Sub()
               With Forms.TBS_Transaksi_Per_Kolektor
                   .Source = "Transaksi Tabungan Kolektif"
                   .Show()
                   .txtKolektor.Text = "K01"
                   .CEK_Kolektor()
                   Assert.Equal("Kolektor Contoh", .txtNamaKolektor.Text)
                   .btnPrint.PerformClick()
               End With
           End Sub)
        ' cryRpt is checked after the UI call. It must hold the collective report and a selection
        ' limited to collector K01.
        Assert.EndsWith("rptTBS_Transaksi_List_Kolektif.rpt", cryRpt.FileName)
        Assert.Contains("{TBS_Transaksi.Kolektor}='K01'", cryRpt.RecordSelectionFormula)
    End Sub

    <Fact>
    Public Sub Bulk_Close_Pressed_Twice_Withdraws_Each_Balance_Once()
        Accounts()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah) VALUES('N1','Budi')")
        ' A single 100,000 withdrawal is expected, so the second press of btnSimpan must not
        ' withdraw again.
        Settings.Pusat = True
        UI(Sub()
               With Forms.TBS_Penutupan
                   .Show()
                   .dtLast.Value = Today
                   ' The minimum balance of 500,000 is the threshold the form uses when it fetches
                   ' accounts with btnGet.
                   .txtMinSaldo.Text = "500000"
                   .btnGet.PerformClick()
                   .btnSimpan.PerformClick()
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim dt = Table("SELECT Debet FROM TBS_Transaksi WHERE Kode_Trx='2002'")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(100000D, dt.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Withdrawal_From_A_Balance_Below_The_Minimum_Is_Not_Booked_Negative()
        Accounts()
        ' The required minimum of 150,000 is above the 100,000 balance. The 10,000 withdrawal is
        ' therefore stored with Debet 0, and Saldo stays at 100,000.
        Exec("UPDATE TBS_Nasabah SET Pengendapan=150000 WHERE No_Rek='00000001'")
        Answer(MsgBoxResult.No)
        UI(Sub()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .cboJenis.SelectedValue = "2001"
                   .txtNominal.Text = "10000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Row = Table("SELECT Debet, Saldo FROM TBS_Transaksi WHERE Kode_Trx='2001'").Rows(0)
        Assert.Equal(0D, Row("Debet"))
        Assert.Equal(100000D, Row("Saldo"))
    End Sub

    <Fact>
    Public Sub Collector_Entry_After_Cancelling_An_Edit_Is_Saved()
        Accounts()
        ' T1 is moved to today and given collector K01, so the collector's form lists it.
        Exec("UPDATE TBS_Transaksi SET Tgl_Trx=" & Tgl(Today) & ", Kolektor='K01' WHERE No_Trx='T1'")
        Editing = True
        UI(Sub()
               With Forms.TBS_Transaksi_Kolektif
                   .Status = "New"
                   .Show()
                   .txtKolektor.Text = "K01"
                   .CEK_Kolektor()
                   ' The grid's double-click handler is called with no arguments to open T1 for
                   ' editing. The edit is then cancelled before a new entry is made.
                   Handle(Forms.TBS_Transaksi_Kolektif, "DG_CellDoubleClick", Nothing)
                   .btnBatal.Enabled = True
                   .btnBatal.PerformClick()
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .cboJenis.SelectedValue = "1001"
                   .txtNominal.Text = "20000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal(1, Table("SELECT No_Trx FROM TBS_Transaksi WHERE Kolektor='K01' AND Kredit=20000").Rows.Count)
        ' Only the number reserved for the next entry is left without an account.
        Assert.Equal(1, Table("SELECT No_Trx FROM TBS_Transaksi WHERE No_Rek IS NULL").Rows.Count)
    End Sub

    <Fact>
    Public Sub Collector_Withdrawal_Above_The_Minimum_Keeps_The_Guarantee()
        Accounts()
        ' Account 00000001 has a 100,000 balance and a 60,000 guarantee. The 50,000 entered is cut
        ' to 100,000 - 60,000 = 40,000.
        Exec("INSERT INTO TBS_Jaminan VALUES('00000001','P1',60000)")
        Dim Nominal As String = Nothing
        UI(Sub()
               With Forms.TBS_Transaksi_Kolektif
                   .Status = "New"
                   .Show()
                   .cboJenis.SelectedValue = "2001"
                   Enter(Forms.TBS_Transaksi_Kolektif, "txtNo_Rek", "00000001")
                   .txtNominal.Text = "50000"
                   Nominal = .txtNominal.Text
               End With
           End Sub)
        Assert.Equal(Format(40000D, "###,##0"), Nominal)
    End Sub
End Class
