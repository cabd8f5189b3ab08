''' <summary>Administration and messaging: SMS templates, the outbox, broadcasts, the log, officers and web users.</summary>
Public Class AdminTests
    Inherits TestBase

    ''' <summary>
    ''' Tests for SMS templates, the outbox, broadcasts, the log, officers, web users, the
    ''' mobile-banking list and database maintenance, each driving a form's buttons and then reading
    ''' the tables or globals the program fills. This constructor seeds every test with three
    ''' customers: N1 with phone 0812 and a chat id, N2 with phone 0813 and a value in the following
    ''' column, and N3 with an empty phone. It also adds four savings accounts of 50000 each, with
    ''' 00000004 of N2 inactive, and turns SMS sending on so that saves and broadcasts write to the
    ''' outbox.
    ''' </summary>
    Public Sub New()
        Mode = "Basic"
        Settings.Send_SMS = True
        Exec("INSERT INTO TBLNasabah VALUES('N1',0,'-','Budi Santoso','Jl. Mawar','Denpasar','Bali','Petani','0812','Denpasar','1990-01-01','Hindu','Pria','01','tg1',NULL,NULL,0,0)")
        Exec("INSERT INTO TBLNasabah VALUES('N2',0,'-','Made Sari','Jl. Melati','Denpasar','Bali','Guru','0813','Denpasar','1990-01-01','Hindu','Wanita','01',NULL,'x',NULL,0,0)")
        Exec("INSERT INTO TBLNasabah VALUES('N3',0,'-','Tanpa Telepon','Jl. Kenanga','Denpasar','Bali','Guru','','Denpasar','1990-01-01','Hindu','Pria','01',NULL,NULL,NULL,0,0)")
        For Each Rek In {"00000001,N1,1", "00000002,N2,1", "00000003,N3,1", "00000004,N2,0"}
            Dim v = Rek.Split(","c)
            Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('" & v(0) & "','" & v(1) & "',50000," & v(2) & ",'000',0,'Umum')")
        Next
    End Sub

    <Fact>
    Public Sub Saved_Template_Is_What_Read_F_SMS_Reads()
        UI(Sub()
               With Forms.F_SMS
                   .Show()
                   Dim Row = .DG.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Transaksi").Value = "TBS_Trx")
                   Row.Cells("Format").Value = "Yth (Nama) Rp (Nominal)"
                   .btnSimpan.PerformClick()
               End With
               ' Clearing the global first means the next assertion can pass only if Read_F_SMS
               ' actually reloads the template saved by the form.
               F_TBS_Trx = ""
               Forms.MDI_Parent.Read_F_SMS()
           End Sub)
        Assert.Equal("Yth (Nama) Rp (Nominal)", F_TBS_Trx)
        ' Saving the grid rewrites all six template rows; it neither adds a row nor leaves one
        ' out.
        Assert.Equal(6, Table("SELECT * FROM SMS_Format").Rows.Count)
    End Sub

    <Fact>
    Public Sub Savings_Deposit_Puts_One_Message_In_The_Outbox()
        ' No is queued as the reply to the dialog the save raises, so the test runs without a
        ' person at the screen.
        Answer(MsgBoxResult.No)
        UI(Sub()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .CEK_Nasabah()
                   ' Type 1001 is a deposit, so the balance rises from 50000 to 75000, and that
                   ' figure appears in the message.
                   .cboJenis.SelectedValue = "1001"
                   .txtNominal.Text = "25000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        ' Only N1 owns the account, so the message takes N1's phone and chat id.
        Dim Outbox = Table("SELECT Nomor, Content, TelegramID, Status FROM SMS")
        Assert.Equal(1, Outbox.Rows.Count)
        Assert.Equal("0812", Outbox.Rows(0)("Nomor"))
        Assert.Equal("tg1", Outbox.Rows(0)("TelegramID"))
        Assert.Contains("Budi Santoso", CStr(Outbox.Rows(0)("Content")))
        Assert.Contains(Format(75000D, "###,##0"), CStr(Outbox.Rows(0)("Content")))
    End Sub

    ''' <summary>Active accounts only, and only customers with a phone number; the balance goes into the text.</summary>
    <Fact>
    Public Sub Savings_Broadcast_Writes_One_Row_Per_Customer_With_A_Phone()
        UI(Sub()
               With Forms.SMS_Blast
                   .Show()
                   .cboJenis.Text = "Tabungan"
                   .btnKirim.PerformClick()
               End With
           End Sub)
        ' Ordering by number fixes the row order. N3 is left out because the phone is empty, and
        ' the inactive account 00000004 adds no second row for N2.
        Dim Outbox = Table("SELECT Nomor, Content FROM SMS ORDER BY Nomor")
        Assert.Equal(2, Outbox.Rows.Count)
        Assert.Equal("0812", Outbox.Rows(0)("Nomor"))
        Assert.Equal("0813", Outbox.Rows(1)("Nomor"))
        ' The text is built from the template with the customer name, account number and opening
        ' balance filled in.
        Assert.Equal("Yth Budi Santoso, saldo tabungan 00000001 Rp " & Format(50000D, "###,##0"), Outbox.Rows(0)("Content"))
    End Sub

    ''' <summary>A loan repaid in full gets no reminder.</summary>
    <Fact>
    Public Sub Loan_Broadcast_Skips_Repaid_Loans()
        ' P1 borrowed 1000000 and has repaid 400000, leaving 600000, so it should get a reminder.
        ' P2 borrowed 500000 and has repaid 500000, leaving 0, so it should not.
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,Pinjaman) VALUES('P1','N1',1000000)")
        Exec("INSERT INTO PIUTANG_B_Nasabah (No_Rek,No_ID,Pinjaman) VALUES('P2','N2',500000)")
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,Pokok) VALUES('A1','P1',400000)")
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,Pokok) VALUES('A2','P2',500000)")
        UI(Sub()
               With Forms.SMS_Blast
                   .Show()
                   .cboJenis.Text = "Kredit"
                   .btnKirim.PerformClick()
               End With
           End Sub)
        Dim Outbox = Table("SELECT Nomor, Content FROM SMS")
        Assert.Equal(1, Outbox.Rows.Count)
        Assert.Contains("P1", CStr(Outbox.Rows(0)("Content")))
    End Sub

    <Fact>
    Public Sub Log_List_Shows_Todays_Entries_Only()
        ' Yesterday's row goes straight into the table, so only the entry written by LOG below
        ' carries today's date.
        Exec("INSERT INTO Log VALUES('" & Format(Today.AddDays(-1), "yyyy-MM-dd") & "','08-00','admin','kemarin')")
        UI(Sub()
               LOG("Insert", "Uji", "R1", 1000, "catatan uji")
               With Forms.Log_List
                   .Show()
                   .btnRefresh.PerformClick()
                   Dim dt As DataTable = .DG.DataSource
                   Assert.Equal(1, dt.Rows.Count)
                   ' The description joins the action, the type, the reference, the amount
                   ' formatted as 1,000 and the note, separated by spaces.
                   Assert.Equal("Insert Uji R1 " & Format(1000, "#,##0") & " catatan uji", dt.Rows(0)("Keterangan"))
                   ' LOG records the logged-in user's name, which the test base sets to
                   ' Administrator.
                   Assert.Equal("Administrator", dt.Rows(0)("Username"))
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub Saved_Officers_Sign_The_Reports()
        UI(Sub()
               With Forms.Pengurus
                   .Show()
                   .txtKetua.Text = "Wayan Ketua"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal("Wayan Ketua", Ketua)
        Assert.Equal(1, Table("SELECT * FROM TBL_Pengurus").Rows.Count)
    End Sub

    ''' <summary>A new web user keeps the bits ticked, its cash account and a hashed password.</summary>
    <Fact>
    Public Sub New_Web_User_Is_Stored_With_Its_Rights()
        UI(Sub()
               With Forms.Users_Web
                   .Show()
                   Dim dt As DataTable = .DG.DataSource
                   Dim Row = dt.Rows.Add()
                   Row("User_ID") = "teller1"
                   Row("Nama") = "Teller Satu"
                   Row("Password") = "rahasia"
                   Row("TBS_Transaksi") = True
                   ' Moving the current cell to another cell ends the edit of the new row before
                   ' the save runs.
                   .DG.CurrentCell = .DG.Rows(0).Cells("Nama")
                   .txtKas_ID.Text = "1101"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim User = Table("SELECT * FROM Users_Web").Rows(0)
        Assert.Equal("1101", User("Kas_ID"))
        ' Aktif was never set, so true comes from the save. PB_Transaksi was never ticked and is
        ' stored as false.
        Assert.True(User("Aktif"))
        Assert.True(User("TBS_Transaksi"))
        Assert.False(User("PB_Transaksi"))
        ' The plain password is never stored; it must equal the MD5 hash of the text typed in.
        Assert.Equal(GetMd5Hash(Security.Cryptography.MD5.Create, "rahasia"), User("Password"))
    End Sub

    <Fact>
    Public Sub Mobile_Banking_List_Shows_Registered_Customers()
        UI(Sub()
               With Forms.Internet_Banking
                   .Show()
                   Dim dt As DataTable = .DG.DataSource
                   ' Single fails unless exactly one customer is listed, and N2 is the only one
                   ' with a value in the column after the chat id.
                   Assert.Equal("Made Sari", dt.Rows.Cast(Of DataRow).Single()("Nama_Nasabah"))
               End With
           End Sub)
    End Sub

    <Fact>
    Public Sub Maintenance_Checks_And_Compacts_The_Database()
        UI(Sub()
               With Forms.DB_Maintenance
                   .Show()
                   .btnProses.PerformClick()
                   Assert.Contains("Database dipadatkan", .RTB.Text)
               End With
           End Sub)
        ' The integrity check reports its result as a message, separate from the compaction text
        ' shown in the form's text box.
        Assert.Contains(Messages, Function(m) m.StartsWith("Pemeriksaan database : ok"))
    End Sub
End Class
