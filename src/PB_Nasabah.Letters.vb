' Event handlers for the PB_Nasabah loan form. Pressing Enter moves focus along a fixed chain of
' fields, and some fields format or derive values on the way. Menu items either print a receipt
' breakdown through the shared cryRpt report or open Report_Adm after setting the shared
' ReportType. Layout items set Sumber before calling Edit_layout. Lookup buttons open picker
' forms, and collector IDs are checked against TBS_Kolektor.
Imports System.Data.SqlClient

Partial Public Class PB_Nasabah
    Inherits System.Windows.Forms.Form

    Private Sub txtJaminan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJaminan.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPK.Select()
        End If
    End Sub

    Private Sub txtPK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPK.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboSektor.Select()
        End If
    End Sub

    ''' <summary>
    ''' Status_Form tells the list form which caller opened it. MdiParent is set only outside
    ''' "Basic" mode, so in Basic mode the list opens as a separate top-level window.
    ''' </summary>
    Private Sub btnCariTBS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCariTBS.Click
        With TBS_Nasabah_List
            .Status_Form = "From PB"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Copies the text boxes into shared variables and computes the net amount received. For
    ''' example, 10,000,000 loan − 100,000 admin − 6,000 stamp − 500,000 mandatory savings =
    ''' 9,394,000. That amount is also spelled out in words with " Rupiah" appended.
    ''' </summary>
    Private Sub RincianPenerimaanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RincianPenerimaanToolStripMenuItem.Click
        Pinjaman = txtPinjaman.Text
        Administrasi = txtAdmIDR.Text
        Materai = txtMaterai.Text
        Tabungan_Wajib = txtTab_WajibIDR.Text

        Penerimaan = Pinjaman - Administrasi - Materai - Tabungan_Wajib

        Bilangan = Terbilang(Penerimaan) & " Rupiah"
        GET_System()

        ' Closes whatever report cryRpt last held before loading the receipt file. GET_PARAMETER
        ' and CrDBLogin run only after the new file is loaded.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptPB_Rincian_Penerimaan.rpt")

        GET_PARAMETER()
        CrDBLogin()
        CR.ReportSource = cryRpt
        ' Prints one uncollated copy directly to the printer with no on-screen preview.
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    ''' <summary>
    ''' An empty account number is ignored. Otherwise the account is checked first and the customer
    ''' second, in that order.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                Exit Sub
            Else
                CEK_Rekening()
                CEK_Nasabah()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Derives the admin fee as a percentage of the loan, so txtPinjaman must already hold a
    ''' number. For example, 100,000 / 10,000,000 × 100 = 1, shown as "1.00".
    ''' </summary>
    Private Sub txtAdmIDR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdmIDR.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAdmIDR.Text = "" Then
                Exit Sub
            Else
                txtAdm.Text = Format(Convert.ToDecimal(txtAdmIDR.Text) / Convert.ToDecimal(txtPinjaman.Text) * 100, "###,##0.#0")
                txtMaterai.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same percentage rule as the admin fee. For example, 500,000 savings on a 10,000,000 loan
    ''' gives "5.00" in txtTab_Wajib.
    ''' </summary>
    Private Sub txtTab_WajibIDR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab_WajibIDR.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtTab_WajibIDR.Text = "" Then
                Exit Sub
            Else
                txtTab_Wajib.Text = Format(Convert.ToDecimal(txtTab_WajibIDR.Text) / Convert.ToDecimal(txtPinjaman.Text) * 100, "###,##0.#0")
                txtJaminan.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty notary fee becomes 0 before formatting, so CDec always gets a number-like string.
    ''' For example, 1500000 is shown as "1,500,000".
    ''' </summary>
    Private Sub txtNotaris_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotaris.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNotaris.Text = "" Then
                txtNotaris.Text = 0
            End If
            txtNotaris.Text = Format(CDec(txtNotaris.Text), "###,##0")
            txtAsuransi.Select()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the notary fee: empty becomes 0, and the value is regrouped with thousands
    ''' separators before focus moves on.
    ''' </summary>
    Private Sub txtAsuransi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAsuransi.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAsuransi.Text = "" Then
                txtAsuransi.Text = 0
            End If
            txtAsuransi.Text = Format(CDec(txtAsuransi.Text), "###,##0")
            txtTab_Wajib.Select()
        End If
    End Sub

    Private Sub cboSektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboAlokasi.Select()
        End If
    End Sub

    Private Sub cboAlokasi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAlokasi.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboKelompok.Select()
        End If
    End Sub

    ''' <summary>
    ''' Last step of the Enter chain, which runs txtJaminan → txtPK → cboSektor → cboAlokasi →
    ''' cboKelompok → save button.
    ''' </summary>
    Private Sub cboKelompok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboKelompok.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Source tells the admin-fee picker it was opened from the realisation flow. Unlike the other
    ''' lookups, MdiParent is set here regardless of Mode.
    ''' </summary>
    Private Sub btnCariAdm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCariAdm.Click
        With Administrasi_Kredit
            .MdiParent = MDI_Parent
            .Source = "Realisasi"
            .Show()
            .Focus()
        End With
    End Sub


    ''' <summary>
    ''' ReportType has no leading dot, so it is the ReportType in scope for this form, not a member
    ''' of Report_Adm. It is set before the form is shown. Every letter menu item below follows this
    ''' pattern with a different value.
    ''' </summary>
    Private Sub SuratPerjanjianPinjamanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratPerjanjianPinjamanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Perjanjian Kredit"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratPerjanjianPenyerahanJaminanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratPerjanjianPenyerahanJaminanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Perjanjian Jaminan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The layout menu opens only on a left click, at the click point relative to the button.
    ''' </summary>
    Private Sub btnLayout_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayout.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextLayout.Show(btnLayout, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Sumber is assigned first and then Edit_layout is called, so each of these three items points
    ''' the editor at a different report file.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Kas_Keluar.rpt"
        Edit_layout()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Kas_Masuk.rpt"
        Edit_layout()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Rincian_Penerimaan.rpt"
        Edit_layout()
    End Sub

    Private Sub SuratPengakuanHutangToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratPengakuanHutangToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Pengakuan Hutang"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratKuasaMenjualToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratKuasaMenjualToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Kuasa Menjual"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratPersetujuanDanKuasaMenjualToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratPersetujuanDanKuasaMenjualToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Surat Persetujuan dan Kuasa Menjual"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratJaminanKuasaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratJaminanKuasaToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Surat Jaminan / Kuasa"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SyaratSyaratFEOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SyaratSyaratFEOToolStripMenuItem.Click
        With Report_Adm
            ReportType = "FEO"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BuktiPenyerahanBarangJaminanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuktiPenyerahanBarangJaminanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Bukti Serah Terima Jaminan"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratLainLainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuratLainLainToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Lain-Lain"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Weekly schemes show the term in weeks and the rate per week. Daily schemes show the term in
    ''' days but keep the rate per month. Any other value, including an empty one, falls back to
    ''' months.
    ''' </summary>
    Private Sub cboJenis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
        If cboJenis.Text = "Mingguan Menetap" Or cboJenis.Text = "Mingguan Menurun" Then
            lblJW.Text = "Minggu"
            lblSukuBunga.Text = "% Per Minggu"
        ElseIf cboJenis.Text = "Harian Menetap" Or cboJenis.Text = "Harian" Then
            lblJW.Text = "Hari"
            lblSukuBunga.Text = "% Per Bulan"
        Else
            lblJW.Text = "Bulan"
            lblSukuBunga.Text = "% Per Bulan"
        End If
    End Sub

    ''' <summary>
    ''' Status identifies this form to the collector picker. MdiParent is set only outside Basic
    ''' mode, and the search box gets focus once the picker is shown.
    ''' </summary>
    Private Sub btnCariKolektor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCariKolektor.Click
        With Find_Kolektor
            .Status = "PB Nasabah"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
            .txtCari.Select()
        End With
    End Sub

    ''' <summary>
    ''' Looks up the collector ID typed in txtKolektor with a parameterised query and reads only the
    ''' first matching row. The row's Nama column fills the name box. When no row matches, the name
    ''' box is cleared and a critical message is shown. Query errors are reported in a message box
    ''' and are not rethrown.
    ''' </summary>
    Sub CEK_Kolektor()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .CommandText = "Select * From TBS_Kolektor Where ID_Kolektor=@Kolektor"
        End With

        Try
            ' The reader is stored in the shared Reader variable rather than a local one.
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNamaKolektor.Text = Reader.Item("Nama")
            Else
                txtNamaKolektor.Text = ""
                MsgBox("Kolektor Tidak Ditemukan", MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enter triggers the database lookup of the typed collector ID.
    ''' </summary>
    Private Sub txtKolektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Kolektor()
        End If
    End Sub

End Class
