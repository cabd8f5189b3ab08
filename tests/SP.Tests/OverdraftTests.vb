''' <summary>Overdraft accounts: saving an edited account, and a renewal that reaches the account.</summary>
Public Class OverdraftTests
    Inherits TestBase

    ''' <summary>
    ''' Every seed row and every query in this class uses this account number. The constructor seeds
    ''' it again for each test, because xUnit creates a new instance of the class per test.
    ''' </summary>
    Private Const No_Rek As String = "00000001"

    ''' <summary>An account opened on the first of this month with a limit of 10,000,000 and a balance of 0.</summary>
    Public Sub New()
        Mode = "Basic"
        ' The first of the current month is used both as the opening date and as the base for the
        ' due date. Renewal_Raises_Limit_And_Due_Date works out its expected due date from this
        ' same value.
        Dim Tgl As Date = GetFirstDayOfMonth(Date.Today)
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone,TelegramID) VALUES('1','Budi','Jl. Mawar 1','0812','')")
        ' The account is active and not marked as old data. It has a 10,000,000 limit, a 12-month
        ' term, a due date 12 months after Tgl and an opening balance of 0.
        Exec("INSERT INTO KRK_Nasabah (No_Rek,No_ID,Nama,Suku_Bunga,Bunga_Giro,Tgl_Buka,JW,JT,[Limit],Adm,Materai,Saldo_Awal,Jaminan,No_PK,Data_Lama,Aktif,Jurnal_ID,Kas_ID,Sektor) " &
             "VALUES('" & No_Rek & "','1','Budi',1.5,0.5,'" & Tgl.ToString("yyyy-MM-dd") & "',12,'" & Tgl.AddMonths(12).ToString("yyyy-MM-dd") & "',10000000,0,0,0,'-','-',0,1,'00','1101','JASA')")
        ' The opening transaction uses the account number as its transaction number and has all
        ' amounts at zero. New_Account_Saved_Twice_Keeps_One_Opening_Row counts rows like this
        ' one, and Edited_Old_Account_Keeps_Opening_Balance reads its Saldo.
        Exec("INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam) " &
             "VALUES('" & No_Rek & "','" & No_Rek & "','" & Tgl.ToString("yyyy-MM-dd") & "','1000',0,0,0,'Pembukaan Rekening','00','admin','000000000')")
    End Sub

    <Fact>
    Public Sub Edited_Account_Saves()
        Editing = True
        UI(Sub()
               Forms.MDI_Parent.Show()
               Forms.MDI_Parent.mnuKRK.PerformClick()
               ' DG_CLICK is called directly instead of clicking the grid. The seed holds a single
               ' account, so that account is the one opened.
               Forms.KRK_Nasabah_List.DG_CLICK()
               Forms.KRK_Nasabah.txtJaminan.Text = "BPKB"
               Forms.KRK_Nasabah.btnSimpan.PerformClick()
           End Sub)
        Assert.Contains("Data tersimpan", Messages)
        ' Checking only the message would not prove the edit was stored, so the saved Jaminan is
        ' read back from the table.
        Assert.Equal("BPKB", Table("SELECT Jaminan FROM KRK_Nasabah WHERE No_Rek='" & No_Rek & "'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Renewal_Raises_Limit_And_Due_Date()
        ' Both values are read inside the UI lambda and checked after it returns, so they are
        ' declared outside the lambda.
        Dim JT_New As Date, Limit_New As String = ""
        UI(Sub()
               Forms.MDI_Parent.Show()
               Forms.MDI_Parent.mnuKRKPerpanjang.PerformClick()
               Forms.KRK_Perpanjang_List.btnNew.PerformClick()
               Dim P As KRK_Perpanjang = Forms.KRK_Perpanjang
               Enter(P, "txtNo_Rek", No_Rek)
               Enter(P, "txtJW", "6")
               Enter(P, "txtLimit", "2000000")
               Enter(P, "txtAdm", "0")
               ' These are read after the term and the added limit are entered but before saving,
               ' so they hold what the renewal form computed.
               JT_New = P.dtJT_New.Value.Date
               Limit_New = P.txtLimit_New.Text
               P.btnSimpan.PerformClick()
               Forms.MDI_Parent.mnuKRKTrx.PerformClick()
               Forms.KRK_Transaksi_List.btnNew.PerformClick()
               Dim T As KRK_Transaksi = Forms.KRK_Transaksi
               Enter(T, "txtNo_Rek", No_Rek)
               ' The transaction form for the same account must show the renewed limit and due
               ' date, which shows that the renewal reached the account itself.
               Assert.Equal(Limit_New, T.txtLimit.Text)
               Assert.Equal(JT_New, T.dtJT.Value.Date)
               ' Draws the whole new limit; a second drawing is refused.
               T.cboJenisTrx.SelectedValue = "2001"
               Enter(T, "cboJenis")
               Enter(T, "txtNominal", "12000000")
               Enter(T, "txtKeterangan")
               ' After the first drawing is saved, the account is entered again and the same
               ' transaction type is chosen. Since the balance is now at the limit, this second
               ' choice raises the refusal that the last assertion counts exactly once.
               T.btnSimpan.PerformClick()
               Enter(T, "txtNo_Rek", No_Rek)
               T.cboJenisTrx.SelectedValue = "2001"
               Enter(T, "cboJenis")
           End Sub)
        ' The old limit of 10,000,000 plus the entered 2,000,000 gives 12,000,000, shown with
        ' thousands separators.
        Assert.Equal(Format(12000000D, "###,##0"), Limit_New)
        ' The old due date is the first of the month plus 12 months; adding the 6-month renewal
        ' term gives plus 18.
        Assert.Equal(GetFirstDayOfMonth(Date.Today).AddMonths(18), JT_New)
        ' The sum equals the single 12,000,000 drawing, which shows the refused second attempt
        ' stored nothing.
        Assert.Equal(12000000D, Table("SELECT SUM(Debet) FROM KRK_Transaksi WHERE No_Rek='" & No_Rek & "' AND Kode_Trx='2001'").Rows(0)(0))
        Assert.Single(Messages, Function(m) m.Contains("Saldo Sudah Mencapai Limit"))
    End Sub

    <Fact>
    Public Sub New_Account_Saved_Twice_Keeps_One_Opening_Row()
        UI(Sub()
               Forms.MDI_Parent.Show()
               Forms.MDI_Parent.mnuKRK.PerformClick()
               Forms.KRK_Nasabah_List.btnNew.PerformClick()
               Dim N As KRK_Nasabah = Forms.KRK_Nasabah
               Enter(N, "txtNo_Rek", "00000002")
               N.txtNo_ID.Text = "1"
               N.txtLimit.Text = "5000000"
               N.btnSimpan.PerformClick()
               ' Pressing save a second time on the same form must update the account, not insert
               ' a second opening transaction. Both presses still report that the data was saved.
               N.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal(2, Messages.Where(Function(m) m.Contains("Data tersimpan")).Count)
        Assert.Equal(1, Table("SELECT * FROM KRK_Transaksi WHERE No_Rek='00000002'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Edited_Old_Account_Keeps_Opening_Balance()
        ' The statement has no WHERE clause, so it changes the one seeded account.
        Exec("UPDATE KRK_Nasabah SET Data_Lama=1, Saldo_Awal=500000")
        Editing = True
        UI(Sub()
               Forms.MDI_Parent.Show()
               Forms.MDI_Parent.mnuKRK.PerformClick()
               Forms.KRK_Nasabah_List.DG_CLICK()
               Forms.KRK_Nasabah.btnSimpan.PerformClick()
           End Sub)
        Assert.Equal(500000D, Table("SELECT Saldo_Awal FROM KRK_Nasabah").Rows(0)(0))
        ' The balance of the opening row must follow the 500,000 opening balance of the old-data
        ' account after the edit.
        Assert.Equal(500000D, Table("SELECT Saldo FROM KRK_Transaksi WHERE Kode_Trx='1000'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Drawing_After_A_Cancelled_Entry_Is_Stored()
        UI(Sub()
               Forms.MDI_Parent.Show()
               Forms.MDI_Parent.mnuKRKTrx.PerformClick()
               Forms.KRK_Transaksi_List.btnNew.PerformClick()
               Dim T As KRK_Transaksi = Forms.KRK_Transaksi
               ' The same form is used for two passes with identical input: the first is cancelled
               ' and the second is saved. Exactly one 1,000,000 drawing must result.
               For Each Button As Button In {T.btnBatal, T.btnSimpan}
                   Enter(T, "txtNo_Rek", No_Rek)
                   T.cboJenisTrx.SelectedValue = "2001"
                   Enter(T, "cboJenis")
                   Enter(T, "txtNominal", "1000000")
                   Enter(T, "txtKeterangan")
                   Button.PerformClick()
               Next
           End Sub)
        Assert.Equal(1, Table("SELECT * FROM KRK_Transaksi WHERE No_Rek='" & No_Rek & "' AND Kode_Trx='2001' AND Debet=1000000").Rows.Count)
    End Sub
End Class
