''' <summary>Accounting: journal entry, closing the books and the automatic-journal accounts.</summary>
Public Class AccountingTests
    Inherits TestBase

    ''' <summary>
    ''' The first day of last month, fixed when the test object is built; Jurnal_Bulan_Lalu dates
    ''' its journal from it and Proses closes from it to that month's last day. For example, on 15
    ''' March it is 1 February, so the journal falls on 10 February and the closed period runs 1 to
    ''' 28 or 29 February.
    ''' </summary>
    Private ReadOnly Bulan_Lalu As Date = GetFirstDayOfMonth(Date.Today).AddMonths(-1)

    ''' <summary>Forms open as their own windows: MDI_Parent is not shown under test.</summary>
    Public Sub New()
        Mode = "Basic"
    End Sub

    ''' <summary>Adds one line on the entry form through its own boxes and button.</summary>
    Private Sub Baris(ByVal Form As Form, ByVal Posisi As String, ByVal Akun As String, ByVal Jumlah As Decimal)
        ' Controls are found by name, so one helper drives any entry form that has these boxes;
        ' CEK_Akun is called late-bound through CObj because Form has no such member, and it runs
        ' on the typed account number before the amount is set and the line is added.
        Form.Controls("cmbPosisi").Text = Posisi
        Form.Controls("txtNokun").Text = Akun
        CObj(Form).CEK_Akun()
        Form.Controls("txtJumlah").Text = Jumlah.ToString
        CType(Form.Controls("btnTambah"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub BKM_Is_Saved_Balanced_With_The_Cash_Account_From_Find_Account()
        Dim No_Trx As String = ""
        UI(Sub()
               With Forms.Transaksi_Kas_Masuk
                   .Status = "New"
                   .Show()
                   ' The number is read when the form opens, before saving, and the head and lines
                   ' are later found by it, so the save must keep that number.
                   No_Trx = .txtNo.Text
                   ' Debet in a BKM lists the cash accounts; the first is 1101 Kas.
                   .cmbPosisi.Text = "Debet"
                   .btnCari.PerformClick()
                   Forms.Find_Account.DG_CLICK()
                   Assert.Equal("1101", .txtNokun.Text)
                   .txtJumlah.Text = "150000"
                   .btnTambah.PerformClick()
                   Baris(Forms.Transaksi_Kas_Masuk, "Kredit", "4111011003", 150000)
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Head As DataRow = Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & No_Trx).Rows(0)
        Assert.Equal("BKM", Head("Jenis_Trx"))
        Assert.Equal(150000D, Head("Nominal"))
        ' Ordering by Idx gives the lines in the order they were added: the debit to the cash
        ' account first, then the income credit.
        Dim Lines As DataTable = Table("SELECT KodeAkun,Debet,Kredit FROM Jurnal_Detail WHERE No_Trx=" & No_Trx & " ORDER BY Idx")
        Assert.Equal(2, Lines.Rows.Count)
        Assert.Equal(150000D, Lines.Rows(0)("Debet"))
        Assert.Equal("4111011003", Lines.Rows(1)("KodeAkun"))
        Assert.Equal(150000D, Lines.Rows(1)("Kredit"))
        ' The temporary line table is expected to be empty once the save has finished.
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Detail_Temp").Rows.Count)
    End Sub

    <Fact>
    Public Sub JUM_From_The_List_Is_Saved_Balanced_And_Listed()
        ' This is set before the list opens; with JUM, the list's New button leads to
        ' Transaksi_Jurnal, and the saved head is checked for Jenis_Trx JUM.
        List_Type = "JUM"
        UI(Sub()
               Forms.List_Transaksi.Show()
               Forms.List_Transaksi.btnNew.PerformClick()
               With Forms.Transaksi_Jurnal
                   ' One debit of 70,000 against credits of 50,000 and 20,000 gives 70,000 on each
                   ' side, so the journal balances with three lines.
                   Baris(Forms.Transaksi_Jurnal, "Debet", "5511011002", 70000)
                   Baris(Forms.Transaksi_Jurnal, "Kredit", "2111011001", 50000)
                   Baris(Forms.Transaksi_Jurnal, "Kredit", "2121011001", 20000)
                   .btnSimpan.PerformClick()
               End With
               Assert.Equal(1, Forms.List_Transaksi.DG.Rows.Count)
           End Sub)
        ' COUNT comes back as a Long, hence 3L, while the sums are converted with CDec before they
        ' are compared as Decimal.
        Dim Sum As DataRow = Table("SELECT COUNT(*) AS N,SUM(D.Debet) AS D,SUM(D.Kredit) AS K FROM Jurnal_Detail D JOIN Jurnal_Head H ON H.No_Trx=D.No_Trx WHERE H.Jenis_Trx='JUM'").Rows(0)
        Assert.Equal(3L, Sum("N"))
        Assert.Equal(70000D, CDec(Sum("D")))
        Assert.Equal(70000D, CDec(Sum("K")))
    End Sub

    <Fact>
    Public Sub Unbalanced_Journal_Is_Refused()
        UI(Sub()
               With Forms.Transaksi_Kas_Keluar
                   .Status = "New"
                   .Show()
                   ' A debit of 100,000 against a credit of 90,000 leaves a difference of 10,000,
                   ' so the save must be refused and the form must stay open.
                   Baris(Forms.Transaksi_Kas_Keluar, "Debet", "5111011001", 100000)
                   Baris(Forms.Transaksi_Kas_Keluar, "Kredit", "1101", 90000)
                   .btnSimpan.PerformClick()
                   Assert.True(.Visible)
               End With
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Tidak Seimbang"))
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Head").Rows.Count)
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Detail").Rows.Count)
    End Sub

    ''' <summary>A journal number taken by another process while the form was open is not overwritten.</summary>
    <Fact>
    Public Sub New_Journal_Keeps_A_Journal_Saved_Meanwhile_Under_Its_Number()
        UI(Sub()
               With Forms.Transaksi_Mutasi
                   .Status = "New"
                   .Show()
                   Baris(Forms.Transaksi_Mutasi, "Debet", "1111011001", 25000)
                   Baris(Forms.Transaksi_Mutasi, "Kredit", "1101", 25000)
                   ' These two rows are written straight into the tables under the number the open
                   ' form shows, as if another process had saved a journal meanwhile.
                   Forms.MDI_Parent.Query("INSERT INTO Jurnal_Head VALUES(" & .txtNo.Text & ",'" & Format(Date.Today, "yyyy-MM-dd") & "','Auto',5,0)")
                   Forms.MDI_Parent.Query("INSERT INTO Jurnal_Detail VALUES(" & .txtNo.Text & ",'" & Format(Date.Today, "yyyy-MM-dd") & "',1,'1101','Kas',5,0,'Auto',0)")
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' The foreign line survives, there are two heads, and the form's 25,000 MUT journal is
        ' saved under a different number.
        Assert.Equal(1, Table("SELECT * FROM Jurnal_Detail WHERE Keterangan='Auto'").Rows.Count)
        Assert.Equal(2, Table("SELECT * FROM Jurnal_Head").Rows.Count)
        Assert.Equal(1, Table("SELECT * FROM Jurnal_Head WHERE Jenis_Trx='MUT' AND Nominal=25000").Rows.Count)
    End Sub

    ''' <summary>One balanced journal of last month: Kas 100,000 against income.</summary>
    Private Sub Jurnal_Bulan_Lalu()
        ' The date is written as yyyy-MM-dd text on the tenth day of last month, which falls
        ' inside the period that Proses closes.
        Dim Tgl As String = "'" & Format(Bulan_Lalu.AddDays(9), "yyyy-MM-dd") & "'"
        Exec("INSERT INTO Jurnal_Head VALUES(1,  " & Tgl & ",'BKM',100000,0)")
        Exec("INSERT INTO Jurnal_Detail VALUES(1," & Tgl & ",1,'1101','Kas',100000,0,'Setoran',0)")
        Exec("INSERT INTO Jurnal_Detail VALUES(1," & Tgl & ",2,'4111011003','Pendapatan Administrasi',0,100000,'Setoran',0)")
    End Sub

    ''' <summary>Runs Tutup_Buku, or Tutup_Buku_Batal, over last month with its Proses button.</summary>
    Private Sub Proses(ByVal Batal As Boolean)
        UI(Sub()
               ' Both forms name their controls dtDari, dtSampai and btnProses, so one routine can
               ' drive either of them.
               Dim Form As Form = If(Batal, CType(Forms.Tutup_Buku_Batal, Form), Forms.Tutup_Buku)
               Form.Show()
               CType(Form.Controls("dtDari"), DateTimePicker).Value = Bulan_Lalu
               CType(Form.Controls("dtSampai"), DateTimePicker).Value = GetLastDayOfMonth(Bulan_Lalu)
               CType(Form.Controls("btnProses"), Button).PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub Closing_A_Month_Marks_Its_Journals_And_Batal_Undoes_It()
        Jurnal_Bulan_Lalu()
        Proses(False)
        ' Closing marks the head and both lines as posted, copies the two lines into
        ' Jurnal_Closed, and carries Kas 1101 into the next period at 100,000.
        Assert.Equal(True, Table("SELECT Posted FROM Jurnal_Head WHERE No_Trx=1").Rows(0)(0))
        Assert.Equal(2, Table("SELECT * FROM Jurnal_Detail WHERE Posted=1").Rows.Count)
        Assert.Equal(2, Table("SELECT * FROM Jurnal_Closed").Rows.Count)
        Assert.Equal(100000D, Table("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='1101'").Rows(0)(0))
        ' The month's income is carried into retained earnings; the income account starts at zero.
        Assert.Equal(100000D, Table("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='2231014000'").Rows(0)(0))
        Assert.Equal(0D, Table("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='4111011003'").Rows(0)(0))
        ' Batal over the same period must undo all of it: nothing posted, nothing closed, and Kas
        ' back to zero.
        Proses(True)
        Assert.Equal(False, Table("SELECT Posted FROM Jurnal_Head WHERE No_Trx=1").Rows(0)(0))
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Detail WHERE Posted=1").Rows.Count)
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Closed").Rows.Count)
        Assert.Equal(0D, Table("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='1101'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Batal_Opens_On_A_Day_First_Machine()
        UI(Sub()
               Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
               ' id-ID writes dates day first, and dtSampai must still open on 31 December of this
               ' year; Finally restores the culture so other tests keep the original one.
               Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("id-ID")
               Try
                   Forms.Tutup_Buku_Batal.Show()
                   Assert.Equal(New Date(Date.Today.Year, 12, 31), Forms.Tutup_Buku_Batal.dtSampai.Value.Date)
               Finally
                   Threading.Thread.CurrentThread.CurrentCulture = Culture
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Closing_Twice_Copies_The_Lines_Once()
        Jurnal_Bulan_Lalu()
        Proses(False)
        ' A second close of the same month must not copy the lines again: two closed lines remain
        ' and Kas stays at 100,000, not 200,000.
        Proses(False)
        Assert.Equal(2, Table("SELECT * FROM Jurnal_Closed").Rows.Count)
        Assert.Equal(100000D, Table("SELECT Saldo_Awal FROM Akun_Awal_Closed WHERE KodeAkun='1101'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub The_Mapping_Saved_Is_What_Read_Setting_Reads()
        ' The value is kept and then restored in Finally, so the Kas account chosen by this test
        ' does not carry over into other tests.
        Dim Kas As String = Settings.DefaultKas
        Try
            UI(Sub()
                   With Forms.Conected_Account
                       .Show()
                       ' The form opens showing the current mapping, in which Simpanan_S is
                       ' 2111011001.
                       Assert.Equal("2111011001", .txtSimpanan_S.Text)
                       .txtKas_ID.Text = "1111011001"
                       .txtSimpanan_S.Text = "2111011002"
                       .txtAsuransi_ID.Text = "2121011002"
                       .txtPajak_Bunga.Text = "2121011004"
                       .btnSimpan.PerformClick()
                   End With
                   With Forms.MDI_Parent
                       ' Each value saved on the form must be the one MDI_Parent reads back, and
                       ' Materai, which is not edited, keeps 4411021004.
                       Assert.Equal("1111011001", .Kas)
                       Assert.Equal("2111011002", .Simpanan_Sukarela)
                       Assert.Equal("2121011002", .Asuransi)
                       Assert.Equal("2121011004", .Pajak_Bunga)
                       Assert.Equal("4411021004", .Materai)
                   End With
               End Sub)
        Finally
            Settings.DefaultKas = Kas
        End Try
    End Sub

    <Fact>
    Public Sub Saldo_Awal_Stays_Open_While_Unbalanced()
        ' An opening balance of 1,000 on Kas with nothing set against it leaves the opening
        ' balances unbalanced, so closing the form is refused.
        Exec("UPDATE Akun_Daftar SET Saldo_Awal=1000 WHERE KodeAkun='1101'")
        ' The variable is declared outside the lambda, so the same form instance can still be
        ' checked after UI returns.
        Dim f As Saldo_Awal = Nothing
        UI(Sub()
               f = Forms.Saldo_Awal
               f.Show()
               f.Close()
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Form Tidak Bisa Ditutup"))
        Assert.False(f.IsDisposed)
    End Sub

    ''' <summary>A search in the lookup of a cash entry's cash side lists only the cash accounts.</summary>
    <Fact>
    Public Sub Find_Account_Search_Keeps_The_Cash_Accounts()
        Dim Listed As New List(Of String)
        UI(Sub()
               With Forms.Transaksi_Kas_Masuk
                   .Status = "New"
                   .Show()
                   .cmbPosisi.Text = "Debet"
                   .btnCari.PerformClick()
               End With
               ' Typing "a" filters the lookup list, and cell 3 of each grid row holds the account
               ' code.
               Forms.Find_Account.txtCari.Text = "a"
               For Each r As DataGridViewRow In Forms.Find_Account.DGAkun.Rows
                   Listed.Add(CStr(r.Cells(3).Value))
               Next
           End Sub)
        ' The expected list is the accounts with CF=1 whose name contains "a", ordered by code;
        ' the grid must match it exactly and in order, so the search keeps the cash filter.
        Dim Kas = Table("SELECT KodeAkun FROM Akun_Daftar WHERE CF=1 AND NamaAkun LIKE '%a%' ORDER BY KodeAkun").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))
        Assert.NotEmpty(Listed)
        Assert.Equal(Kas, Listed)
    End Sub
End Class
