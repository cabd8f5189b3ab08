''' <summary>The daily journal process: the teller screens' "Auto" rows become balanced journals.</summary>
Public Class JournalProcessTests
    Inherits TestBase

    ''' <summary>Presses Enter in a box by running the form's own KeyDown handler of that box.</summary>
    Private Shared Sub Enter(ByVal f As Form, ByVal Box As String)
        f.GetType.GetMethod(Box & "_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub Teller_Rows_Of_The_Day_Become_Balanced_Journals()
        Exec("INSERT INTO TBLNasabah (No_ID,Nama_Nasabah,Alamat,Telephone) VALUES('N1','Budi','Jl. Mawar 1','0812')")
        Exec("INSERT INTO TBS_Nasabah (No_Rek,No_ID,Saldo_Awal,Aktif,Jurnal_ID,Pengendapan,Jenis) VALUES('00000001','N1',0,1,'000',0,'Umum')")
        Answer(MsgBoxResult.No)
        Dim Rek As String = ""
        UI(Sub()
               ' Proses Jurnal Harian and Cross Check open as MDI children.
               Forms.MDI_Parent.Show()
               With Forms.TBS_Transaksi
                   .Status = "New"
                   .Show()
                   .txtNo_Rek.Text = "00000001"
                   .CEK_Rekening()
                   .CEK_Nasabah()
                   .cboJenis.SelectedValue = "1001"
                   .txtNominal.Text = "250000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
               Dim f As PB_Nasabah = Forms.PB_Nasabah
               f.Status = "New"
               f.Show()
               Enter(f, "txtNo_Rek")
               f.Chk_Lama.Checked = False
               f.txtNo_ID.Text = "N1"
               Enter(f, "txtNo_ID")
               f.cboJenis.SelectedValue = "1"
               f.txtBunga.Text = "2"
               f.txtJW.Text = "12"
               f.txtPinjaman.Text = "1200000"
               Enter(f, "txtPinjaman")
               f.txtMaterai.Text = "6000"
               f.btnSimpan.PerformClick()
               Rek = f.txtNo_Rek.Text
               Dim a As PB_Angsuran = Forms.PB_Angsuran
               a.Status = "New"
               a.Show()
               a.txtNo_Rek.Text = Rek
               Enter(a, "txtNo_Rek")
               Enter(a, "txtNo_Angsuran")
               a.txtJumlah.Text = "124000"
               Enter(a, "txtJumlah")
               a.btnSimpan.PerformClick()
           End Sub)
        Answer(MsgBoxResult.Yes)
        Dim Cek As DataTable = Nothing, Kas As String = "", Simpanan As String = "", Aktiva, Passiva As Double
        UI(Sub()
               Forms.MDI_Parent.ProsesJurnalHarianToolStripMenuItem.PerformClick()
               Forms.Proses_Jurnal.btnProses.PerformClick()
               Forms.MDI_Parent.mnuLABB.PerformClick()
               With Forms.Buku_Besar
                   .txtNokun.Text = "1101"
                   .CEK_Akun()
                   .btnRefresh.PerformClick()
                   Kas = .txtSaldo.Text
                   .txtNokun.Text = "2111011001"
                   .CEK_Akun()
                   .btnRefresh.PerformClick()
                   Simpanan = .txtSaldo.Text
               End With
               Forms.MDI_Parent.CrossCheckTransaksiToolStripMenuItem.PerformClick()
               Forms.Cross_Cek.btnRefresh.PerformClick()
               Cek = Forms.Cross_Cek.DG.DataSource
               Forms.MDI_Parent.mnuLAKeuangan.PerformClick()
               Forms.Report_Accounting.btnRefresh.PerformClick()
               Aktiva = Forms.Report_Accounting.Aktiva
               Passiva = Forms.Report_Accounting.Passiva
           End Sub)
        Dim Heads As DataTable = Table("SELECT H.No_Trx, H.Nominal, SUM(D.Debet) AS D, SUM(D.Kredit) AS K FROM Jurnal_Head H JOIN Jurnal_Detail D ON D.No_Trx=H.No_Trx GROUP BY H.No_Trx, H.Nominal")
        Assert.Equal(3, Heads.Rows.Count)
        For Each h As DataRow In Heads.Rows
            Assert.Equal(CDec(h("D")), CDec(h("K")))
            Assert.Equal(CDec(h("Nominal")), CDec(h("D")))
        Next
        For Each Q As String In {"TBS_Transaksi", "PIUTANG_B_Nasabah", "PIUTANG_B_Header"}
            Dim Id As String = Table("SELECT Jurnal_ID FROM " & Q & " WHERE No_Rek IS NOT NULL").Rows(0)(0)
            Assert.Equal(1, Table("SELECT * FROM Jurnal_Head WHERE No_Trx=" & Id).Rows.Count)
        Next
        ' Kas: 250,000 in, the loan of 1,200,000 out less 6,000 stamp duty, the instalment of 124,000 in.
        Assert.Equal(Format(-820000D, "###,##0.##"), Kas)
        Assert.Equal(Format(250000D, "###,##0.##"), Simpanan)
        Assert.All(Cek.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(0D, r("Selisih")))
        Assert.Equal(250000D, Cek.Rows(0)("Total_Jurnal"))
        ' Kas and the loan left (1,100,000) against the savings and the 30,000 income.
        Assert.Equal(280000.0, Aktiva)
        Assert.Equal(Aktiva, Passiva)
    End Sub
End Class
