''' <summary>Loan instalments from their menus: unknown loan, receipt edit in the grid, billing and two report menus.</summary>
Public Class InstalmentTests
    Inherits TestBase

    ''' <summary>Opens Penerimaan Angsuran from its menu and list, and enters the loan number.</summary>
    Private Function Angsuran(ByVal No_Rek As String) As PB_Angsuran
        Dim f As PB_Angsuran = Nothing
        UI(Sub()
               Forms.MDI_Parent.mnuPB_Transaksi.PerformClick()
               Forms.PB_Angsuran_List.btnNew.PerformClick()
               f = Forms.PB_Angsuran
               f.txtNo_Rek.Text = No_Rek
               Enter(f, "txtNo_Rek")
           End Sub)
        Return f
    End Function

    <Fact>
    Public Sub Unknown_Loan_Shows_Only_The_Message()
        Angsuran("99")
        Assert.Equal(1, Messages.Count)
        Assert.Contains("Nasabah Tidak Ditemukan", Messages(0))
    End Sub

    <Fact>
    Public Sub Grid_Edit_Keeps_The_Receipts_Note()
        Pinjaman(2)
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Tgl_Angsuran,Pokok,Bunga,Denda,Jumlah,Jurnal_ID,Keterangan,User_ID,TBS_ID,Kas_ID) VALUES('R1','00000001',2,'" &
             Date.Today.ToString("yyyy-MM-dd") & "','" & Date.Today.ToString("yyyy-MM-dd") & "',200000,48000,0,248000,'Auto','2 X Angsuran','admin','','1101')")
        Dim f As PB_Angsuran = Angsuran("00000001")
        UI(Sub()
               f.DG.CurrentCell = f.DG.Rows(0).Cells(7)
               f.DG.BeginEdit(False)
               f.DG.EditingControl.Text = "5000"
               f.DG.EndEdit()
               f.btnSimpan.PerformClick()
           End Sub)
        Dim Row As DataRow = Table("SELECT Denda,Keterangan FROM PIUTANG_B_Header WHERE No_Trx='R1'").Rows(0)
        Assert.Equal(5000D, Row("Denda"))
        Assert.Equal("2 X Angsuran", Row("Keterangan"))
    End Sub

    <Fact>
    Public Sub Proses_Tagihan_Writes_The_Bills_With_Their_Periode()
        Pinjaman(3)
        ' 1,100,000 over 12 months: each instalment's principal rounds to 91,667, as SQL Server rounds it.
        Exec("UPDATE PIUTANG_B_Nasabah SET Pinjaman=1100000")
        UI(Sub() Forms.MDI_Parent.ProsesTagihanToolStripMenuItem.PerformClick())
        Dim Rows As DataTable = Table("SELECT Periode,Pokok,Jml_Bulan FROM PB_Multi_Payment WHERE No_Rek='00000001'")
        Assert.Equal(1, Rows.Rows.Count)
        Assert.Equal(CInt(Format(Date.Today.AddMonths(1), "MMyyyy")), CInt(Rows.Rows(0)("Periode")))
        Assert.Equal(91667D * CInt(Rows.Rows(0)("Jml_Bulan")), CDec(Rows.Rows(0)("Pokok")))
    End Sub

    <Fact>
    Public Sub Penyesuaian_Row_Opened_From_The_Grid_Stays_Saved()
        Pinjaman(2)
        Dim Tgl As String = Date.Today.AddDays(-10).ToString("yyyy-MM-dd")
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Tgl_Angsuran,Pokok,Bunga,Denda,Jumlah,Jurnal_ID,Keterangan) VALUES('P1','00000001',1,'" &
             Tgl & "','" & Tgl & "',100000,24000,0,124000,'Data Lama','Data Lama')")
        UI(Sub()
               Forms.PB_Penyesuaian_List.btnNew.PerformClick()
               Dim f As PB_Penyesuaian = Forms.PB_Penyesuaian
               Enter(f, "txtNo_Rek", "00000001")
               f.DG.CurrentCell = f.DG.Rows(0).Cells(2)
               Handle(f, "DG_CellDoubleClick", New DataGridViewCellEventArgs(2, 0))
           End Sub)
        Assert.Equal(1, Table("SELECT * FROM PIUTANG_B_Header WHERE No_Trx='P1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Multi_Payment_Cleared_Cell_Saves_Zero()
        Pinjaman(3)
        UI(Sub() Forms.MDI_Parent.ProsesTagihanToolStripMenuItem.PerformClick())
        Messages.Clear()
        UI(Sub()
               Dim f As PB_Multi_Payment = Forms.PB_Multi_Payment
               f.Show()
               f.cboBulan.Text = Format(Date.Today.AddMonths(1), "MM")
               f.cboTahun.Text = Format(Date.Today.AddMonths(1), "yyyy")
               f.btnRefresh.PerformClick()
               ' A cell cleared by hand holds a null (Mono's grid keeps the old value, so it is set here).
               f.DG.CurrentCell = f.DG.Rows(0).Cells("Bunga")
               f.DG.CurrentCell.Value = DBNull.Value
               Handle(f, "DG_CellEndEdit", Nothing)
           End Sub)
        Dim Bill As DataRow = Table("SELECT Pokok,Bunga,Denda,Jumlah FROM PB_Multi_Payment WHERE No_Rek='00000001'").Rows(0)
        Assert.Equal(0D, CDec(Bill("Bunga")))
        Assert.Equal(CDec(Bill("Pokok")) + CDec(Bill("Denda")), CDec(Bill("Jumlah")))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub Penarikan_Tabungan_Wajib_Menu_Shows_Its_Report()
        Dim Shown As String = ""
        UI(Sub()
               Forms.MDI_Parent.mnuLPB_TW.PerformClick()
               Shown = Forms.Reports_General.CR.Text
           End Sub)
        Assert.Contains("rptPB_TB_Header.rpt", Shown)
    End Sub

    <Fact>
    Public Sub Penerimaan_Angsuran_Semua_Nasabah_Menu_Shows_Its_Report()
        Dim Shown As String = ""
        UI(Sub()
               Forms.MDI_Parent.SemuaNasabahToolStripMenuItem.PerformClick()
               Shown = Forms.Reports_General.CR.Text
           End Sub)
        Assert.Contains("rptPB_Header.rpt", Shown)
    End Sub

    ''' <summary>The warning letter's total holds the shortfall, and a lone "-" in a part leaves it as it was.</summary>
    <Fact>
    Public Sub Peringatan_Total_Holds_The_Shortfall()
        Pinjaman(3)
        Exec("INSERT INTO PIUTANG_B_Kurang VALUES('K1','00000001',1,'" & Date.Today.ToString("yyyy-MM-dd") & "',15000,0)")
        UI(Sub()
               Dim f As PB_Peringatan = Forms.PB_Peringatan
               f.Show()
               f.txtNo_Rek.Text = "00000001"
               Handle(f, "txtNoRek_KeyDown", New KeyEventArgs(Keys.Enter))
               Dim Total As String = Format(CDec(CDbl(f.txtPokok.Text) + CDbl(f.txtBunga.Text) + CDbl(f.txtDenda.Text) + 15000), "###,##0")
               Assert.Equal(Total, f.txtJumlah.Text)
               f.txtPokok.Text = "-"
               Assert.Equal(Total, f.txtJumlah.Text)
           End Sub)
    End Sub

    ''' <summary>A receipt whose savings row cannot be deleted is not reported as deleted.</summary>
    <Fact>
    Public Sub Receipt_Delete_With_A_Refused_Savings_Delete_Is_Not_Reported_Done()
        Pinjaman(2)
        Dim Hari As String = Date.Today.ToString("yyyy-MM-dd")
        Exec("INSERT INTO PIUTANG_B_Header (No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Tgl_Angsuran,Pokok,Bunga,Denda,Jumlah,Jurnal_ID,Keterangan,User_ID,TBS_ID,Kas_ID) VALUES('R1','00000001',1,'" &
             Hari & "','" & Hari & "',100000,24000,0,124000,'Auto','Angsuran','admin','S1','1101')")
        Exec("INSERT INTO TBS_Transaksi VALUES('S1','00000009','" & Hari & "','2001',124000,0,0,'Angsuran','Auto','admin','1101',NULL)")
        Exec("CREATE TRIGGER Tabungan_Terkunci BEFORE DELETE ON TBS_Transaksi BEGIN SELECT RAISE(ABORT, 'Tabungan terkunci'); END")
        Editing = True
        UI(Sub()
               Forms.MDI_Parent.mnuPB_Transaksi.PerformClick()
               With Forms.PB_Angsuran_List
                   .chkAllCabang.Checked = True
                   .btnRefresh.PerformClick()
                   .DG.CurrentCell = .DG.Rows(0).Cells(0)
               End With
               Handle(Forms.PB_Angsuran_List, "DG_KeyDown", New KeyEventArgs(Keys.Delete))
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Tabungan terkunci"))
        Assert.DoesNotContain("Data Terhapus.", Messages)
    End Sub
End Class
