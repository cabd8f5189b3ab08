''' <summary>Members, regions and the update dialog, each from its menu.</summary>
Public Class MembersTests
    Inherits TestBase

    Public Sub New()
        Mode = "Basic"
        ' Member 7 is the only member. The lookups and grids below pick it.
        Exec("INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat) VALUES(7,'Made Sari','Jl. Melati')")
    End Sub

    <Fact>
    Public Sub Member_Master_Saves_A_Change_In_The_Current_Row()
        UI(Sub()
               Forms.MDI_Parent.mnuAnggota.PerformClick()
               With Forms.Anggota_List
                   ' The change goes into the current row's cell, and Simpan saves that row.
                   .DG.CurrentCell = .DG.Rows(0).Cells("Nama")
                   .DG.CurrentCell.Value = "Made Sari Dewi"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal("Made Sari Dewi", Table("SELECT Nama FROM Anggota_Daftar WHERE NoAnggota=7").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Customer_Linked_To_A_Member_Without_Occupation_Stays_A_Member()
        UI(Sub()
               Forms.MDI_Parent.mnuNasabah.PerformClick()
               Forms.Nasabah_List.btnNew.PerformClick()
               ' btnCari opens the member lookup. DG_CLICK then hands member 7 to the customer
               ' form.
               Forms.Nasabah.btnCari.PerformClick()
               Forms.Anggota_List.DG_CLICK()
               Forms.Nasabah.btnSimpan.PerformClick()
           End Sub)
        Dim Row As DataRow = Table("SELECT No_Anggota, Pekerjaan FROM TBLNasabah WHERE Nama_Nasabah='Made Sari'").Rows(0)
        Assert.Equal(7, CInt(Row("No_Anggota")))
        ' The member was inserted without an occupation, and the customer keeps it empty rather
        ' than filling one.
        Assert.Equal("", Row("Pekerjaan"))
    End Sub

    <Fact>
    Public Sub Year_Share_Report_Reads_Yearly_Totals_Per_Member()
        ' Two months of the year fall in 2024, and the 2023 row must be left out. Summed, the
        ' amounts give 200,000, 60,000 and 5,000, so 265,000 in total.
        Exec("INSERT INTO Saham_Bulanan VALUES(7,2024,1,100000,20000,0)")
        Exec("INSERT INTO Saham_Bulanan VALUES(7,2024,2,100000,40000,5000)")
        Exec("INSERT INTO Saham_Bulanan VALUES(7,2023,12,100000,0,0)")
        UI(Sub()
               Forms.MDI_Parent.mnuLAg_TahunSaham.PerformClick()
               Forms.Saham_Tahunan.txtTahun.Text = "2024"
               Forms.Saham_Tahunan.btnPrint.PerformClick()
               ' The report is limited to the chosen year through its selection formula.
               Assert.Contains("{Saham_Tahunan_Q.Tahun} = 2024", Forms.Reports_General.CR.Text)
           End Sub)
        ' Single requires one row per member per year: both 2024 months fold into it.
        Dim Row As DataRow = Table("SELECT Nama, SP, SW, SS, Jumlah FROM Saham_Tahunan_Q WHERE Tahun=2024").Rows.Cast(Of DataRow).Single()
        Assert.Equal("Made Sari", Row("Nama"))
        Assert.Equal({200000D, 60000D, 5000D, 265000D}, {Row("SP"), Row("SW"), Row("SS"), Row("Jumlah")}.Select(Function(v) CDec(v)))
    End Sub

    <Fact>
    Public Sub Member_Deposit_And_Withdrawal_Are_Saved_Once_Until_A_New_Amount()
        ' This seeded deposit gives member 7 SP of 100,000 before the two forms run.
        Exec("INSERT INTO Anggota_Simpanan VALUES('S1','2024-01-02',7,100000,0,0,'1101')")
        Answer(MsgBoxResult.No)
        UI(Sub()
               For Each f As Form In {Forms.Anggota_Simpanan, Forms.Anggota_Penarikan}
                   CObj(f).Status = "New"
                   f.Show()
                   Enter(f, "txtNoAnggota", "7")
                   Enter(f, "txtNominal", "40000")
                   ' Find searches nested controls, since the button may sit inside a container.
                   Dim Simpan As Button = f.Controls.Find("btnSimpan", True)(0)
                   Simpan.PerformClick()
                   ' The second click comes with no new amount. The count below is seeded row plus
                   ' one per form, so the second click adds no row.
                   Simpan.PerformClick()
               Next
           End Sub)
        Assert.Equal("3 100000", String.Join(" ", Table("SELECT COUNT(*), SUM(SP) FROM Anggota_Simpanan").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub Region_Refuses_A_Duplicate_Name_And_Saves_An_Edited_Region()
        Answer(MsgBoxResult.No)
        ' This is the same sequence as opening the main window elsewhere: No while it opens, Yes
        ' afterwards, and earlier messages dropped.
        UI(Sub() Forms.MDI_Parent.Show())
        Answer(MsgBoxResult.Yes)
        Messages.Clear()
        UI(Sub()
               Forms.MDI_Parent.WilayahToolStripMenuItem.PerformClick()
               With Forms.Wilayah
                   ' The name "Pusat" is already held by region 01, so saving it under code 02 is
                   ' refused with "Sudah Ada".
                   .txtKode.Text = "02"
                   .txtWilayah.Text = "Pusat"
                   .btnSimpan.PerformClick()
                   .DG.CurrentCell = .DG.Rows(0).Cells(0)
                   ' GET_CODE loads the region in the current row, region 01, into the text boxes.
                   ' The second Simpan then renames it instead of adding a row.
                   .GET_CODE()
                   .txtWilayah.Text = "Pusat Kota"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Sudah Ada"))
        ' Only region 01 remains, renamed. The refused 02 was never stored.
        Assert.Equal("01 Pusat Kota", String.Join("|", Table("SELECT Kode, Wilayah FROM Wilayah").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1))))
    End Sub

    <Fact>
    Public Sub Second_Update_Check_Shows_The_Release_Note_Once()
        Settings.Update_URL = Settings.Properties("Update_URL").DefaultValue
        Dim Shown As String = Nothing
        ' The timer below is created and runs inside this Using block.
        Using New PpobStandIn
            UI(Sub()
                   ' A Windows Forms timer ticks on the UI thread. It reads and cancels any
                   ' Dialog_Updater that opens during the two menu clicks.
                   Dim Closer As New Timer With {.Interval = 100}
                   AddHandler Closer.Tick, Sub()
                                               For Each f In Application.OpenForms.OfType(Of Dialog_Updater).ToList
                                                   Shown = f.RTB.Text
                                                   f.Cancel_Button.PerformClick()
                                               Next
                                           End Sub
                   Closer.Start()
                   Forms.MDI_Parent.CheckUpdateToolStripMenuItem.PerformClick()
                   Forms.MDI_Parent.CheckUpdateToolStripMenuItem.PerformClick()
                   Closer.Stop()
               End Sub)
        End Using
        Assert.Equal("Perbaikan", Shown)
    End Sub

    <Fact>
    Public Sub Region_Delete_Refused_Is_Shown_And_The_Region_Kept()
        ' The SQLite trigger makes every delete from Wilayah fail with this message. The form must
        ' show the message and keep the region.
        Exec("CREATE TRIGGER Wilayah_Dipakai BEFORE DELETE ON Wilayah BEGIN SELECT RAISE(ABORT, 'Wilayah dipakai'); END")
        UI(Sub()
               With Forms.Wilayah
                   .Show()
                   .txtKode.Text = "01"
                   .btnHapus.PerformClick()
                   ' The code stays in the box after the refused delete.
                   Assert.Equal("01", .txtKode.Text)
               End With
           End Sub)
        Assert.Contains(Messages, Function(m) m.Contains("Wilayah dipakai"))
        Assert.Equal(1, Table("SELECT * FROM Wilayah WHERE Kode='01'").Rows.Count)
    End Sub

    ''' <summary>Cancelling a year's SHU split removes the journal that Proses Jurnal made of its savings credit.</summary>
    <Fact>
    Public Sub SHU_Cancel_Removes_The_Journal_Of_Its_Credit()
        Exec("INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat) VALUES(7,'Wayan','Jl. Kenanga 3')")
        ' This savings row of 500,000 is the only one before the split. Its NoTrx 'A1' tells it
        ' apart from the credit the split adds.
        Exec("INSERT INTO Anggota_Simpanan VALUES('A1','" & Date.Today.ToString("yyyy-MM-dd") & "',7,500000,0,0,'J')")
        Dim Jurnal As String = Nothing
        UI(Sub()
               With Forms.Saham_Pembagian
                   .Show()
                   .txtSimpanan.Text = "1000000"
                   .txtJasa.Text = "0"
                   ' A split of 1,000,000 savings and no service share credits the member's
                   ' savings as a new Anggota_Simpanan row.
                   .btnBagi.PerformClick()
               End With
               Forms.Proses_Jurnal.Show()
               ' Proses Jurnal gives that credit its journal, whose id is read back below.
               Forms.Proses_Jurnal.btnProses.PerformClick()
           End Sub)
        Jurnal = Table("SELECT Jurnal_ID FROM Anggota_Simpanan WHERE NoTrx<>'A1'").Rows(0)(0)
        Assert.Equal(1, Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & Jurnal).Rows.Count)
        ' Batal cancels the split. Both the journal head and its detail lines must be gone.
        UI(Sub() Forms.Saham_Pembagian.btnBatal.PerformClick())
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & Jurnal).Rows.Count)
        Assert.Equal(0, Table("SELECT * FROM Jurnal_Detail WHERE No_Trx=" & Jurnal).Rows.Count)
    End Sub
End Class
