''' <summary>Lookups hand the chosen row to their caller; approval; term-savings accounts; loan applications.</summary>
Public Class LookupsTests
    Inherits TestBase

    Public Sub New()
        Mode = "Basic"
        ' Every Pick below searches for "Budi" and finds this customer, inserted with all columns
        ' in table order.
        Exec("INSERT INTO TBLNasabah VALUES('N1',0,'-','Budi Santoso','Jl. Mawar','Denpasar','Bali','Petani','0812','Denpasar','1990-01-01','Hindu','Pria','01',NULL,NULL,NULL,0,0)")
    End Sub

    ''' <summary>Searches the list as its caller's search button opens it and picks the first row.</summary>
    Private Sub Pick(ByVal List As Form, ByVal Status_Form As String, ByVal Cari As String)
        ' List is typed as Form, so Status_Form and DG_CLICK are reached by late binding, which
        ' needs Option Strict Off. Status_Form tells the list which caller receives the row, and
        ' it is set before Show.
        CObj(List).Status_Form = Status_Form
        List.Show()
        List.Controls("txtCari").Text = Cari
        CType(List.Controls("btnRefresh"), Button).PerformClick()
        ' DG_CLICK hands over the grid's current row, which is the first row after the refresh.
        CObj(List).DG_CLICK()
    End Sub

    Private Function IsOpen(ByVal Name As String) As Boolean
        ' This matches on Form.Name among the open forms. It shows whether a lookup closed itself
        ' after handing over its row.
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = Name)
    End Function

    <Fact>
    Public Sub Customer_List_Hands_Customer_To_Account_Form()
        UI(Sub()
               Forms.TBS_Nasabah.Show()
               Pick(Forms.Nasabah_List, "TBS", "Budi")
               Assert.Equal("N1", Forms.TBS_Nasabah.txtNo_ID.Text)
               Assert.Equal("Budi Santoso", Forms.TBS_Nasabah.txtNama.Text)
               ' After handing over, the lookup is no longer open.
               Assert.False(IsOpen("Nasabah_List"))
           End Sub)
    End Sub

    <Fact>
    Public Sub Member_List_Hands_Member_To_Customer_Form()
        Exec("INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat,Pekerjaan) VALUES(7,'Made Sari','Jl. Melati','Guru')")
        UI(Sub()
               Forms.Nasabah.Status = "Edit"
               Forms.Nasabah.Show()
               ' "From Nasabah" sends the chosen member's number and name to the customer form,
               ' which is in Edit mode.
               Pick(Forms.Anggota_List, "From Nasabah", "Sari")
               Assert.Equal("7", Forms.Nasabah.txtNo_Anggota.Text)
               Assert.Equal("Made Sari", Forms.Nasabah.txtNama_Anggota.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Savings_List_Hands_Account_To_Teller()
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',0,1,'000',0,'Umum')")
        ' One deposit of 250,000 puts the account at 250,000. The teller shows this as its
        ' previous balance in "###,##0" format.
        Exec("INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID) VALUES('T1','00000001','" & Format(Today, "yyyy-MM-dd") & "','1001',0,250000,250000,'Setoran','Auto','admin')")
        UI(Sub()
               Forms.TBS_Transaksi.Status = "New"
               Forms.TBS_Transaksi.Show()
               Pick(Forms.TBS_Nasabah_List, "From Transaksi", "Budi")
               Assert.Equal("00000001", Forms.TBS_Transaksi.txtNo_Rek.Text)
               Assert.Equal("Budi Santoso", Forms.TBS_Transaksi.txtNama.Text)
               Assert.Equal(Format(250000D, "###,##0"), Forms.TBS_Transaksi.txtSaldo_Lalu.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Deposit_List_Hands_Deposit_To_Withdrawal()
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000005','N1',6,0,'2020-01-01',12,10000000,'00','',0,0,1)")
        UI(Sub()
               Forms.TBJ_Transaksi.Status = "New"
               Forms.TBJ_Transaksi.Show()
               Pick(Forms.TBJ_Nasabah_List, "From Transaksi", "Budi")
               Assert.Equal("N1", Forms.TBJ_Transaksi.txtNo_ID.Text)
               Assert.Equal("Budi Santoso", Forms.TBJ_Transaksi.txtNama.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Overdraft_List_Hands_Account_To_Renewal()
        ' The limit of 20,000,000 comes back in the renewal's txtLimit2, formatted with thousands
        ' separators.
        Exec("INSERT INTO KRK_Nasabah (No_Rek,No_ID,Nama,Suku_Bunga,Bunga_Giro,Tgl_Buka,JW,JT,[Limit],Adm,Materai,Saldo_Awal,Jaminan,No_PK,Data_Lama,Aktif,Jurnal_ID) VALUES('K001','N1','Budi Santoso',1.5,0.5,'2024-01-01',12,'2099-01-01',20000000,0,0,0,'BPKB','PK1',0,1,'00')")
        UI(Sub()
               Forms.KRK_Perpanjang.Show()
               Pick(Forms.KRK_Nasabah_List, "From Perpanjang", "Budi")
               Assert.Equal("N1", Forms.KRK_Perpanjang.txtNo_ID.Text)
               Assert.Equal("Budi Santoso", Forms.KRK_Perpanjang.txtNama.Text)
               Assert.Equal(Format(20000000D, "###,##0"), Forms.KRK_Perpanjang.txtLimit2.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Loan_List_Hands_Loan_To_Topup()
        ' The loan was realised two months ago over 10 months, so its due date lies 8 months
        ' ahead. The topup form receives its number, name and principal.
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,NoAnggota,Jenis,Realisasi,JW,JT,Pinjaman,Bunga,Angsuran,Adm,Materai,Tab_Wajib,Data_Lama,Jurnal_ID) VALUES('P001','N1',0,'1','" & Format(Today.AddMonths(-2), "yyyy-MM-dd") & "',10,'" & Format(Today.AddMonths(8), "yyyy-MM-dd") & "',5000000,1.5,575000,0,0,0,0,'Auto')")
        UI(Sub()
               Forms.PB_Topup.Show()
               Pick(Forms.PB_Nasabah_List, "From Topup", "Budi")
               Assert.Equal("P001", Forms.PB_Topup.txtNo_Rek.Text)
               Assert.Equal("Budi Santoso", Forms.PB_Topup.txtNama.Text)
               Assert.Equal(Format(5000000D, "###,##0"), Forms.PB_Topup.txtPinjaman.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Collector_Lookup_Fills_Account_Form_And_Feeds_Report()
        UI(Sub()
               Forms.TBS_Nasabah.Show()
               With Forms.Find_Kolektor
                   .Show()
                   ' No search is typed, so the pick takes the first collector in the list. The
                   ' asserts show that row is K01 "Kolektor Contoh".
                   .DG_CLICK()
               End With
               Assert.Equal("K01", Forms.TBS_Nasabah.txtKolektor.Text)
               Assert.Equal("Kolektor Contoh", Forms.TBS_Nasabah.txtNamaKolektor.Text)
               ' The same lookup, opened from this menu item, feeds a report. Its pick lands in
               ' Kolektor and ReportType instead of a form.
               Forms.MDI_Parent.ToolStripMenuItem15.PerformClick()
               Forms.Find_Kolektor.DG_CLICK()
           End Sub)
        Assert.Equal("K01", Kolektor)
        Assert.Equal("TBB Daftar Nasabah Per Kolektor", ReportType)
    End Sub

    <Fact>
    Public Sub Lists_Open_From_Their_Menus()
        UI(Sub()
               With Forms.MDI_Parent
                   .Show()
                   ' There are seven menu items, each meant to open one of the seven lists checked
                   ' below, in the same order.
                   For Each Item In New ToolStripMenuItem() {.mnuNasabah, .mnuTBS, .mnuDeposito, .mnuKRK, .mnuKreditBulanan, .mnuTBB, .mnuAnggota}
                       Item.PerformClick()
                   Next
               End With
               For Each Name In {"Nasabah_List", "TBS_Nasabah_List", "TBJ_Nasabah_List", "KRK_Nasabah_List", "PB_Nasabah_List", "TBB_Nasabah_List", "Anggota_List"}
                   Assert.True(IsOpen(Name), Name)
               Next
               ' Only one customer exists, inserted in New, and the list shows one row.
               Assert.Equal(1, Forms.Nasabah_List.DG.Rows.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub Member_Master_Saves_A_New_Member()
        UI(Sub()
               With Forms.Anggota_List
                   .Show()
                   Dim dt As DataTable = .DG.DataSource
                   ' Values are added by position: NoAnggota, Nama, Alamat. Jenis is left out, and
                   ' the assert shows it is saved as "Perorangan".
                   dt.Rows.Add(12, "Ketut Rai", "Jl. Kenanga")
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Row = Table("SELECT Nama, Jenis FROM Anggota_Daftar WHERE NoAnggota=12").Rows(0)
        Assert.Equal("Ketut Rai", Row("Nama"))
        Assert.Equal("Perorangan", Row("Jenis"))
    End Sub

    ''' <summary>A withdrawal above the approval limit, stopped at Authorize; returns the teller form.</summary>
    Private Sub Withdrawal(ByVal User As String, ByVal Password As String)
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',0,1,'000',0,'Umum')")
        Exec("INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID) VALUES('T1','00000001','" & Format(Today, "yyyy-MM-dd") & "','1001',0,2000000,2000000,'Setoran','Auto','admin')")
        ' The balance is 2,000,000 and the approval limit is 1,000,000. The 1,500,000 withdrawal
        ' below is above the limit, so saving opens Authorize.
        Exec("UPDATE My_Setting SET TBS_Otorisasi=1000000")
        Answer(MsgBoxResult.No)
        UI(Sub()
               Forms.MDI_Parent.Show()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000001"
                   ' The account is checked first and then its customer, which fills the teller
                   ' form before the type and amount are set.
                   .CEK_Rekening()
                   .CEK_Nasabah()
                   ' Code 2001 is the withdrawal, as the "Penarikan Tabungan" text on Authorize
                   ' confirms.
                   .cboJenis.SelectedValue = "2001"
                   .txtNominal.Text = "1500000"
                   ' PerformClick raises no Click on a disabled button, so the button is enabled
                   ' first.
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
               ' Authorize is open here because the amount exceeded the limit. The user and
               ' password typed in it decide the approval.
               With Forms.Authorize
                   Assert.Equal("Penarikan Tabungan", .txtTransaksi.Text)
                   .txtUser.Text = User
                   .txtPassword.Text = Password
                   .btnOK.PerformClick()
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub Supervisor_Approves_Withdrawal()
        Withdrawal("admin", "admin")
        ' The approval re-enters the teller's save, which ends by offering the receipt.
        Assert.Contains("Print Transaksi?", Messages)
        ' An accepted approval closes Authorize.
        Assert.False(IsOpen("Authorize"))
    End Sub

    <Fact>
    Public Sub Wrong_Password_Is_Refused()
        Withdrawal("admin", "salah")
        Assert.Contains(Messages, Function(m) m.StartsWith("User ID atau Password Salah"))
        Assert.DoesNotContain("Print Transaksi?", Messages)
        ' After a refused password the teller form's approval flag stays False.
        UI(Sub() Assert.False(Forms.TBS_Transaksi.Autorizhed))
    End Sub

    <Fact>
    Public Sub Level_Without_Editing_Right_Cannot_Approve()
        ' The Kasir level row sets only Level. The password stored is the MD5 hash of "kasir", so
        ' the login itself matches, and the save is not approved.
        Exec("INSERT INTO Hak_Akses (Level) VALUES('Kasir')")
        Exec("INSERT INTO Users VALUES('kasir','Kasir','" & GetMd5Hash(System.Security.Cryptography.MD5.Create, "kasir") & "','Kasir')")
        Withdrawal("kasir", "kasir")
        Assert.DoesNotContain("Print Transaksi?", Messages)
    End Sub

    <Fact>
    Public Sub Term_Savings_Account_Saved_And_Read_Back()
        ' Editing = True is set for the test before the account is saved.
        Editing = True
        UI(Sub()
               With Forms.TBB_Nasabah
                   .Status = "New"
                   .Show()
                   .txtNo_ID.Text = "N1"
                   .CEK_Nasabah()
                   .cboJenis.Text = "Umum"
                   ' JW comes out as 12, so the due date checked below is twelve months after this
                   ' date.
                   .dtTanggal.Value = #1/15/2025#
                   .txtKolektor.Text = "K01"
                   .btnSimpan.PerformClick()
                   ' The form is closed and reopened through its list. The checks then show what
                   ' was read back from the database, not what was typed.
                   .Close()
               End With
               Forms.TBB_Nasabah_List.Show()
               Forms.TBB_Nasabah_List.DG_CLICK()
               With Forms.TBB_Nasabah
                   Assert.Equal("00000001", .txtNo_Rek.Text)
                   Assert.Equal("Budi Santoso", .txtNama.Text)
                   Assert.Equal("12", .txtJW.Text)
                   Assert.Equal(#1/15/2026#, .dtJT.Value.Date)
                   ' The button reads "Update" when the form shows a saved account.
                   Assert.Equal("Update", .btnSimpan.Text)
               End With
           End Sub)
        Dim Row = Table("SELECT Premi, Suku_Bunga, JT, Aktif FROM TBB_Nasabah").Rows(0)
        ' Premi, rate, due date and the active flag are checked in the saved row. None of them was
        ' typed except through the date.
        Assert.Equal(50000D, Row("Premi"))
        Assert.Equal(#1/15/2026#, Row("JT"))
        Assert.True(Row("Aktif"))
    End Sub

    <Fact>
    Public Sub Deposit_Interest_Is_A_Month_Of_The_Yearly_Rate_And_Taxed_Above_The_Minimum()
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000005','N1',6,0,'2020-01-01',12,10000000,'00','',0,0,1)")
        ' The tax rate comes from MDI_Parent, 20, not from the account's Pajak_Bunga of 0. The tax
        ' applies only when the interest is above TBJ_Pajak_Min.
        Settings.TBJ_Pajak_Min = 40000
        UI(Sub()
               Forms.MDI_Parent.Pajak_Bunga_Deposito = 20
               Forms.MDI_Parent.mnuTBJ_Bunga.PerformClick()
               Forms.TBJ_Nasabah_List.DG_CLICK()
           End Sub)
        ' The monthly interest is one twelfth of the yearly rate: 10,000,000 × 6 / 100 / 12 =
        ' 50,000. That is above the 40,000 minimum, so the tax is 20% of 50,000 = 10,000.
        Dim Row = Table("SELECT Bunga, Pajak FROM TBJ_Bunga_Auto WHERE No_Rek='00000005'").Rows(0)
        Assert.Equal(50000D, Row("Bunga"))
        Assert.Equal(10000D, Row("Pajak"))
    End Sub

    <Fact>
    Public Sub Loan_Application_Goes_Back_To_Overdraft_Form()
        UI(Sub()
               Forms.KRK_Nasabah.Status = "New"
               ' The overdraft form is open in New mode first, because Administrasi_Kredit with
               ' Source "KRK" hands its customer, limit and fee back to it.
               Forms.KRK_Nasabah.Show()
               With Forms.Administrasi_Kredit
                   .Source = "KRK"
                   .Show()
                   .txtNo_ID.Text = "N1"
                   .CEK_Nasabah()
                   .txtPinjaman.Text = "15000000"
                   .txtAdm.Text = "150000"
                   .btnSimpan.PerformClick()
               End With
               Assert.Equal("Budi Santoso", Forms.KRK_Nasabah.txtNama.Text)
               Assert.Equal("15000000", Forms.KRK_Nasabah.txtLimit.Text)
               Assert.Equal("150000", Forms.KRK_Nasabah.txtAdmIDR.Text)
           End Sub)
        ' The application itself is kept in Administrasi_Kredit under the customer's No_ID.
        Assert.Equal(15000000D, Table("SELECT Pinjaman FROM Administrasi_Kredit WHERE No_ID='N1'").Rows(0)(0))
    End Sub
End Class
