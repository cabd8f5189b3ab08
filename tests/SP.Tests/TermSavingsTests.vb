''' <summary>Term savings and deposits: the TBB interest total, the auto-debit schedule and the automatic deposit interest list.</summary>
Public Class TermSavingsTests
    Inherits TestBase

    ''' <summary>
    ''' The base constructor has already copied the database and set up the session; this adds
    ''' customer N1, who owns every account below, by position over all TBLNasabah columns.
    ''' </summary>
    Public Sub New()
        Mode = "Basic"
        Exec("INSERT INTO TBLNasabah VALUES('N1',0,'-','Budi Santoso','Jl. Mawar','Denpasar','Bali','Petani','0812','Denpasar','1990-01-01','Hindu','Pria','01',NULL,NULL,NULL,0,0)")
    End Sub

    ''' <summary>
    ''' Quotes a date as a yyyy-MM-dd literal so that it can be pasted into the SQL strings below.
    ''' </summary>
    Private Shared Function Tgl(ByVal d As Date) As String
        Return "'" & Format(d, "yyyy-MM-dd") & "'"
    End Function

    <Fact>
    Public Sub TBB_Interest_Total_Is_What_Is_Posted()
        ' Both accounts opened on the first day of last month at Suku_Bunga 1; one matures on the
        ' last day of this month, the other six months from today.
        Dim Buka As String = Tgl(GetFirstDayOfMonth(Today).AddMonths(-1))
        Exec("INSERT INTO TBB_Nasabah (No_Rek,No_ID,Jenis,Suku_Bunga,Premi,Tgl_Buka,JW,JT,Saldo_Awal,Aktif,Jurnal_ID) VALUES('00000001','N1','Umum',1,50000," & Buka & ",12," & Tgl(GetLastDayOfMonth(Today)) & ",1000000,1,'000')")
        Exec("INSERT INTO TBB_Nasabah (No_Rek,No_ID,Jenis,Suku_Bunga,Premi,Tgl_Buka,JW,JT,Saldo_Awal,Aktif,Jurnal_ID) VALUES('00000002','N1','Umum',1,50000," & Buka & ",12," & Tgl(Today.AddMonths(6)) & ",3000000,1,'000')")
        Dim Total As String = Nothing
        UI(Sub()
               Forms.MDI_Parent.mnuTBBBunga.PerformClick()
               Total = Forms.TBB_Bunga.txtBebanBunga.Text
               Forms.TBB_Bunga.btnSimpan.PerformClick()
           End Sub)
        ' The expected 30,000 equals 1 % of the 3,000,000 balance alone; the form's total must
        ' match the posted sum formatted with the same ###,##0 pattern, so the check follows the
        ' current culture's separators.
        Dim Posted As Decimal = CDec(Table("SELECT SUM(Kredit) FROM TBB_Transaksi WHERE Kode_Trx='4001'").Rows(0)(0))
        Assert.Equal(30000D, Posted)
        Assert.Equal(Format(Posted, "###,##0"), Total)
    End Sub

    <Fact>
    Public Sub TBB_Account_With_Savings_Account_Is_Auto_Debited()
        ' Savings account 00000009, holding 200,000, is the one the new TBB account is linked to
        ' and debited from.
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000009','N1',200000,1,'000',0,'Umum')")
        ' The start-up's offer of the savings carry-forward is declined.
        Answer(MsgBoxResult.No)
        UI(Sub() Forms.MDI_Parent.Show())
        Answer(MsgBoxResult.Yes)
        UI(Sub()
               Forms.MDI_Parent.mnuTBB.PerformClick()
               ' No TBB account exists yet in this test, so the account saved here is the 00000001
               ' checked further down.
               Forms.TBB_Nasabah_List.btnNew.PerformClick()
               With Forms.TBB_Nasabah
                   .txtNo_ID.Text = "N1"
                   .CEK_Nasabah()
                   .cboJenis.Text = "Umum"
                   .dtTanggal.Value = Today
                   .txtTBS_Rek.Text = "00000009"
                   .btnSimpan.PerformClick()
               End With
               Forms.MDI_Parent.AutoDebetToolStripMenuItem.PerformClick()
               With Forms.TBB_AutoDebet
                   Assert.Equal(1, .DG.Rows.Count)
                   Assert.Equal("00000009", .DG.Rows(0).Cells("TBS_Rek").Value)
                   .btnProses.PerformClick()
               End With
           End Sub)
        ' Processing must create twelve schedule rows, a 50,000 debit under code 2003 on the
        ' savings account and a matching 50,000 credit on the TBB account; renewing by 6 months
        ' must bring the schedule to 18 rows.
        Assert.Equal(12, Table("SELECT No_Rek FROM TBB_AutoDebet").Rows.Count)
        Assert.Equal(50000D, Table("SELECT Debet FROM TBS_Transaksi WHERE No_Rek='00000009' AND Kode_Trx='2003'").Rows(0)(0))
        Assert.Equal(50000D, Table("SELECT Kredit FROM TBB_Transaksi WHERE No_Rek='00000001'").Rows(0)(0))
        ' A renewal schedules the months it adds.
        UI(Sub()
               Forms.MDI_Parent.mnuTBBPerpanjang.PerformClick()
               With Forms.TBB_Perpanjang
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .txtTambah.Text = "6"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal(18, Table("SELECT No_Rek FROM TBB_AutoDebet").Rows.Count)
    End Sub

    <Fact>
    Public Sub Withdrawn_Deposit_Interest_Is_Listed()
        ' Both deposits pay into savings account 00000009 and differ in Tahunan: 10,000,000 at 6
        ' with Tahunan 1, and 2,000,000 at 1 with Tahunan 0.
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000005','N1',6,0,'2020-01-01',12,10000000,'00','00000009',0,0,1)")
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000006','N1',1,0,'2020-01-01',12,2000000,'00','00000009',0,0,0)")
        ' With a rate of 20 and a minimum of 40,000, the expected rows are 50,000 interest (6 % of
        ' 10,000,000 divided by 12) taxed 10,000, and 20,000 interest (1 % of 2,000,000), which is
        ' below the minimum and so untaxed.
        Settings.TBJ_Pajak_Min = 40000
        UI(Sub()
               Forms.MDI_Parent.Pajak_Bunga_Deposito = 20
               Forms.MDI_Parent.mnuTBJ_Bunga.PerformClick()
               With Forms.TBJ_Nasabah_List
                   ' DG_CLICK works on the grid's current row; it runs once on the row that is
                   ' current at first, then again after CurrentCell moves to the second row, so
                   ' both deposits are processed.
                   .DG_CLICK()
                   .DG.CurrentCell = .DG.Rows(1).Cells(0)
                   .DG_CLICK()
               End With
               Forms.MDI_Parent.mnuTBJ_Bunga_List.PerformClick()
               With Forms.TBJ_Auto_Bunga_List.DG
                   Assert.Equal(2, .Rows.Count)
                   Assert.Equal(50000D, .Rows(0).Cells("Bunga").Value)
                   Assert.Equal(10000D, .Rows(0).Cells("Pajak").Value)
                   Assert.Equal(20000D, .Rows(1).Cells("Bunga").Value)
                   Assert.Equal(0D, .Rows(1).Cells("Pajak").Value)
                   Assert.Equal("00000009", .Rows(1).Cells("TBS_Rek").Value)
               End With
           End Sub)
    End Sub

    ''' <summary>A deposit of 10,000,000, due since 2021.</summary>
    Private Sub Deposito()
        ' TBS_Rek is left empty here, unlike in the withdrawn-interest test.
        Exec("INSERT INTO TBJ_Nasabah (No_Rek,No_ID,Suku_Bunga,Pajak_Bunga,Tgl_Simpan,JW,Simpanan,Jurnal_ID,TBS_Rek,Data_Lama,Auto_Perpanjang,Tahunan) VALUES('00000005','N1',6,0,'2020-01-01',12,10000000,'00','',0,0,1)")
    End Sub

    <Fact>
    Public Sub Closing_An_Unsaved_Entry_Keeps_The_Stored_Deposit()
        Deposito()
        UI(Sub()
               With Forms.TBJ_Nasabah
                   ' The entry form opens as new, takes the number of an existing deposit and
                   ' closes without saving; the stored row must survive.
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000005"
                   .Close()
               End With
           End Sub)
        Assert.Equal(1, Table("SELECT No_Rek FROM TBJ_Nasabah WHERE No_Rek='00000005'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Withdrawal_Entered_After_An_Edit_Is_Saved()
        Deposito()
        ' Earlier withdrawal T1 of 1,000 exists, and the new withdrawal is expected to be
        ' 9,999,000, which is the 10,000,000 deposit less that 1,000.
        Exec("INSERT INTO TBJ_Transaksi VALUES('T1','00000005'," & Tgl(Today) & ",1000,'Lama','Auto','1101',0)")
        Editing = True
        Answer(MsgBoxResult.No)
        UI(Sub()
               Forms.TBJ_Transaksi_List.Show()
               Forms.TBJ_Transaksi_List.btnRefresh.PerformClick()
               Forms.TBJ_Transaksi_List.btnEdit.PerformClick()
               With Forms.TBJ_Transaksi
                   ' After the edit is cancelled, Enter is pressed through the boxes' own KeyDown
                   ' handlers, and saving must add a new row instead of changing T1, which the
                   ' final query leaves out.
                   .btnBatal.PerformClick()
                   Enter(Forms.TBJ_Transaksi, "txtNo_Rek", "00000005")
                   Enter(Forms.TBJ_Transaksi, "txtKeterangan")
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Saved = Table("SELECT Jumlah FROM TBJ_Transaksi WHERE No_Rek='00000005' AND No_Trx<>'T1'")
        Assert.Equal(1, Saved.Rows.Count)
        Assert.Equal(9999000D, Saved.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub TBB_Interest_Run_With_A_Failed_Insert_Is_Not_Reported_Done()
        Dim Buka As String = Tgl(GetFirstDayOfMonth(Today).AddMonths(-1))
        Exec("INSERT INTO TBB_Nasabah (No_Rek,No_ID,Jenis,Suku_Bunga,Premi,Tgl_Buka,JW,JT,Saldo_Awal,Aktif,Jurnal_ID) VALUES('00000002','N1','Umum',1,50000," & Buka & ",12," & Tgl(Today.AddMonths(6)) & ",3000000,1,'000')")
        ' This SQLite trigger aborts every insert into TBB_Transaksi with the text Koneksi putus;
        ' that text must reach a message box, and no message may contain Sukses.
        Exec("CREATE TRIGGER Bunga_Gagal BEFORE INSERT ON TBB_Transaksi BEGIN SELECT RAISE(ABORT, 'Koneksi putus'); END")
        UI(Sub()
               Forms.MDI_Parent.mnuTBBBunga.PerformClick()
               Forms.TBB_Bunga.btnSimpan.PerformClick()
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Koneksi putus"))
        Assert.DoesNotContain(Messages, Function(m) m.Contains("Sukses"))
    End Sub
End Class
