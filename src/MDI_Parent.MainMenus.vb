' Wires the main window's menu items, status-bar controls and timers to the rest of the
' application. Nearly every menu handler follows one pattern: set a shared selector such as
' List_Type, Jurnal_Type, ReportType or a form's Status_Transaksi, make the target form an MDI
' child unless the global Mode is "Basic", show and focus it, and sometimes click its refresh or
' print button in code. A few handlers check Status_Aktivasi first, and one queries TBS_Transaksi
' before choosing which form to open. Three timers keep the connection indicator, the clock and
' the rotating footer text current.
Imports System.Data.SqlClient

Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polls the XMPP connection on each tick and drives the status icon. Green is shown only when
    ''' the state string is "SessionStarted" and Authenticated is True. Every other state, including
    ''' "Connected" and "Connecting", shows red and calls XMPP_Connect again, so a session that has
    ''' not finished starting is retried on each tick.
    ''' </summary>
    Private Sub TimerConnection_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerConnection.Tick
        Try
            ' The comparisons use the ToString text of the enum and the Boolean, so they depend on
            ' those exact spellings. And evaluates both sides, so Authenticated is read even when
            ' the state check fails.
            If xmpp.XmppConnectionState.ToString = "SessionStarted" And xmpp.Authenticated.ToString = "True" Then
                imgStatus.Image = My.Resources.Green_Dot_Small
            ElseIf xmpp.XmppConnectionState.ToString = "Connected" Then
                imgStatus.Image = My.Resources.Red_Dot_Small
                XMPP_Connect()
            ElseIf xmpp.XmppConnectionState.ToString = "Connecting" Then
                imgStatus.Image = My.Resources.Red_Dot_Small
                XMPP_Connect()
            Else
                imgStatus.Image = My.Resources.Red_Dot_Small
                XMPP_Connect()
            End If
        Catch ex As Exception

            ' An exception from reading the connection or from XMPP_Connect only turns the icon
            ' red. No reconnect is attempted in this branch; the next tick tries again.
            imgStatus.Image = My.Resources.Red_Dot_Small
        End Try

    End Sub
    Private Sub imgStatus_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgStatus.ButtonClick
        ' Lets the user force a reconnect from the status button without waiting for the timer.
        XMPP_Connect()
    End Sub

    '================================= MENU PERKREDITAN ===============================

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPB_Transaksi.Click
        With PB_Angsuran_List
            ' This check recurs in every handler. Outside "Basic" mode the form is hosted inside
            ' this MDI window; in "Basic" mode it opens as a separate top-level window.
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    '================================= TABUNGAN BIASA =================================
    Private Sub DaftarSimpananSukarelaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTBS.Click
        With TBS_Nasabah_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub TransaksiToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTBS_Transaksi.Click
        With TBS_Transaksi_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            ' The refresh click comes after Show, so the list reloads each time the menu is used,
            ' even if the form was already open.
            .btnRefresh.PerformClick()
        End With
    End Sub
    ''' <summary>
    ''' Prevents posting the monthly savings interest twice. It looks for a TBS_Transaksi row whose
    ''' Keterangan carries this month's interest label. If one exists, it opens the transaction list
    ''' in "Bunga" mode; otherwise it opens the automatic interest form ready to save.
    ''' </summary>
    Private Sub BungaSimpananToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTBS_Bunga.Click
        Dim Command As New SqlCommand
        With Command
            ' The connection comes from CONN.Open; this handler does not close it.
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Transaksi WHERE Keterangan=@Keterangan"
            ' The label is built from today's date formatted as "MMM yy": the abbreviated month
            ' name and two-digit year in the current culture. The match therefore only finds rows
            ' written with the same format and culture.
            .Parameters.AddWithValue("@Keterangan", "Bunga Tabungan Bulan " & Format(Date.Today.Date, "MMM yy"))
            Try
                ' Reader is a shared field, so it is replaced on each run.
                Reader = .ExecuteReader
                If Reader.HasRows = True Then
                    MsgBox("Transaksi Bunga dan Administrasi Tabungan Bulan " & Format(Date.Today.Date, "MMM yy") & " Sudah Ada.", MsgBoxStyle.Exclamation)
                    With TBS_Transaksi_List
                        ' Status_Transaksi is set before Show and refresh, so the list opens
                        ' already switched to interest transactions.
                        .Status_Transaksi = "Bunga"
                        If Mode <> "Basic" Then .MdiParent = Me
                        .Show()
                        .Focus()
                        .btnRefresh.PerformClick()
                    End With
                Else
                    With TBS_Bunga_Auto
                        If Mode <> "Basic" Then .MdiParent = Me
                        ' Save is enabled and cancel disabled so the form opens in a fresh-entry
                        ' state.
                        .btnSimpan.Enabled = True
                        .btnCancel.Enabled = False
                        .Show()
                        .Focus()
                    End With

                End If
            Catch ex As Exception
                ' Query or form errors are reported to the user and not rethrown.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    '================================= KAS BANK =======================================
    Private Sub KasBankMasukToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBKM.Click
        ' List_Type is set first so it is already current when List_Transaksi is shown, retitled
        ' and refreshed. The same List_Transaksi form serves "BKM", "BKK", "MUT", "JUM" and
        ' "Auto", and the last menu used decides which one it shows.
        List_Type = "BKM"
        With List_Transaksi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            ' The title becomes "Transaksi " plus the type, for example "Transaksi BKM". The
            ' trailing empty string adds nothing.
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
        End With
    End Sub
    Private Sub KasBankKeluarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBKK.Click
        List_Type = "BKK"
        With List_Transaksi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
        End With
    End Sub
    Private Sub MutasiKasBankToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMUT.Click
        List_Type = "MUT"
        With List_Transaksi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
        End With
    End Sub

    '================================= NON KAS ========================================
    Private Sub JurnalUmumToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNonKas.Click
        List_Type = "JUM"
        With List_Transaksi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub ListTransaksiOtomatisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTransaksiOtomatisToolStripMenuItem.Click
        List_Type = "Auto"
        With List_Transaksi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = "Transaksi " & List_Type & ""
            .btnRefresh.PerformClick()
        End With
    End Sub

    '================================= LAPORAN ========================================
    Private Sub JurnalUmumToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLAJUM.Click
        ' Jurnal_Umum is shared with the search menu below. Jurnal_Type both selects its behaviour
        ' and becomes its title, so whichever menu was clicked last wins.
        Jurnal_Type = "Jurnal Umum"
        With Jurnal_Umum
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = Jurnal_Type
        End With
    End Sub
    Private Sub BukuBesarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLABB.Click
        With Buku_Besar
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub DataReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLAKeuangan.Click
        With Report_Accounting
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub PencarianTransaksiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPencarian.Click
        Jurnal_Type = "Pencarian Transaksi"
        With Jurnal_Umum
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .Text = Jurnal_Type
        End With
    End Sub


    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAccountList.Click
        With Account
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub SetupSaldoAwalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaldoAwal.Click
        With Saldo_Awal
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub
    Private Sub SetupAccountTerhubungToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoJurnal.Click
        With Conected_Account
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TutupBukuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTutupBuku.Click
        With Tutup_Buku
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BatalTutupBukuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBatalTutupBuku.Click
        With Tutup_Buku_Batal
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        With Settings
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub JatuhTempoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLPB_JT.Click
        ' ReportType selects which report Reports_General produces. Several menus here open that
        ' same form with different values.
        ReportType = "PB Jatuh Tempo"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub


    Private Sub DaftarSimpananBerjangkaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeposito.Click
        With TBJ_Nasabah_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenarikanDepositoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTBJ_Transaksi.Click
        With TBJ_Transaksi_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
        End With
    End Sub

    Private Sub BebanBungaBulananToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLTBS_Bunga.Click
        ' The monthly interest expense report is not a separate form. After a Yes, the transaction
        ' list opens in "Bunga" mode, refreshes, and its print button is clicked in code; a No
        ' does nothing.
        Msg = MsgBox("Laporan Beban Bunga Bulanan Dapat Dicetak Pada Transaksi Bunga Bulanan. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If Msg = vbYes Then
            With TBS_Transaksi_List
                .Status_Transaksi = "Bunga"

                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .Focus()
                .btnRefresh.PerformClick()
                ' Printing follows refresh so the printed data is the freshly loaded list.
                .btnPrint.PerformClick()
            End With
        End If
    End Sub

    Private Sub PenarikanBungaDepositoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTBJ_Bunga.Click
        With TBJ_Nasabah_List

            ' Marks the nasabah list as opened from this menu before its withdraw-interest button
            ' is clicked programmatically.
            .Status_Transaksi = "From Menu"
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .btnTarikBunga.PerformClick()
        End With

    End Sub

    Private Sub DaftarNasabahToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLTBS_Nasabah.Click

    End Sub

    Private Sub DaftarNasabahToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLTBJ_Nasabah.Click
        ReportType = "TBJ Daftar Nasabah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BebanBungaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLTBJ_Bunga.Click
        With TBJ_Auto_Bunga_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            ' Opens the automatic interest list and immediately triggers its print button.
            .btnPrint.PerformClick()
        End With
    End Sub

    Private Sub UsersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUser.Click
        With Users
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerusahaanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPerusahaan.Click
        ' While the activation status is "Uji Coba", the Vendors form is refused with an error
        ' message.
        If Status_Aktivasi = "Uji Coba" Then
            MsgBox("Menu Ini Tidak Bisa Diakses Pada Masa Uji Coba. Mohon Lakukan Aktivasi Untuk Mengakses Menu Ini", MsgBoxStyle.Critical)
        Else
            With Vendors
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub JatuhTempoToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLTBJ_JT.Click
        ReportType = "TBJ JT"
        With Reports_WithDate
            ' The "from" label and picker are hidden before showing, because this report uses the
            ' form without a start date. They stay hidden for later uses of the same form until
            ' something shows them again.
            .lblDari.Visible = False
            .dtDari.Visible = False
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    '================================= HELP ===========================================

    Private Sub AktivasiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AktivasiToolStripMenuItem.Click
        ' Unlike the other handlers, Aktivasi is always made an MDI child regardless of Mode. It
        ' opens only in "Uji Coba"; "Aktif" shows a thank-you message, and any other status does
        ' nothing.
        If Status_Aktivasi = "Uji Coba" Then
            With Aktivasi
                .MdiParent = Me
                .Show()
            End With

        ElseIf Status_Aktivasi = "Aktif" Then
            MsgBox("Program Sudah Aktif. Terimakasih Telah Melakukan Aktifasi", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub PenarikanTabunganWajibToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPB_TW.Click
        With TB_Header_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarNominatifToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLPB_Nominatif.Click
        ReportType = "PB Daftar Nominatif"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Runs a SQL statement with no result set on the connection from CONN.Open, allowing up to 900
    ''' seconds. Failures are shown in a message box and swallowed, so callers cannot tell whether
    ''' it succeeded.
    ''' </summary>
    Sub Query(ByVal Text As String)
        Try
            Dim Command As New SqlClient.SqlCommand(Text, CONN.Open)
            Command.CommandTimeout = 900
            Command.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing this form goes through the normal form-closing path.
        Me.Close()
    End Sub
    '================================= AKTIVA TETAP ===================================

    Private Sub AktivaTetapToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AktivaTetapToolStripMenuItem.Click
        With Aktiva_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    '================================= ANGGOTA ========================================

    Private Sub AnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnggota.Click
        With Anggota_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SimpananAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnggota_Simpanan.Click
        With Anggota_Simpanan_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub footerWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles footerWeb.Click
        ' Opens the configured web setting with the shell. A Nothing setting is turned into an
        ' empty string before Process.Start.
        Dim strUrl As String = My.Settings.Web
        If strUrl Is Nothing Then
            strUrl = ""
        End If

        If strUrl Is Nothing Then
            strUrl = ""
        End If
        Dim prc As Process = Process.Start(strUrl)
    End Sub


    Private Sub RealisasiKreditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLPB_Realisasi.Click
        With PB_Realisasi
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SemuaNasabahToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SemuaNasabahToolStripMenuItem.Click
        ' Same confirm-then-open pattern as the interest report. After a Yes, the instalment list
        ' is shown, refreshed, and its print-all menu item is clicked, without an explicit Focus
        ' call.
        Msg = MsgBox("Laporan Penerimaan Angsuran Dapat Dicetak Pada Daftar Transaksi Penerimaan Angsuran. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If Msg = vbYes Then
            With PB_Angsuran_List
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .btnRefresh.PerformClick()
                .mnuPrintAll.PerformClick()
            End With
        End If
    End Sub

    Private Sub PerNasabahToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PerNasabahToolStripMenuItem.Click
        With PB_Angsuran_Per_Nasabah
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SemuaNasabahToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SemuaNasabahToolStripMenuItem1.Click
        ' After a Yes, the savings transaction list is shown and printed directly. No refresh
        ' click is made first.
        Msg = MsgBox("Laporan Transaksi Tabungan Dapat Dicetak Pada Transaksi Tabungan. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If Msg = vbYes Then
            With TBS_Transaksi_List
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .btnPrint.PerformClick()
            End With
        End If

    End Sub

    Private Sub PerNasabahToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PerNasabahToolStripMenuItem1.Click
        With TBS_Transaksi_Per_Nasabah
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenyesuaianDataNasabahLamaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPB_Penyesuaian.Click
        With PB_Penyesuaian_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub DaftarPenarikanDepositoOtomatisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBJ_Bunga_List.Click
        With TBJ_Auto_Bunga_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Writes the date as the weekday name followed by dd-MM-yyyy; footerTime receives Now
        ' converted to text in the current culture.
        FooterDate.Text = Format(Date.Today.Date, "dddd dd-MM-yyyy")
        footerTime.Text = Now
    End Sub

    Private Sub Timer_Foot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Foot.Tick
        If FooterCopyRight.Text = "Mitra Data Komputer" Then
            FooterCopyRight.Text = "Mitra Data Software"
        ElseIf FooterCopyRight.Text = "Mitra Data Software" Then
            FooterCopyRight.Text = "Jl. Contoh No. 1, Kota Contoh"
        ElseIf FooterCopyRight.Text = "Jl. Contoh No. 1, Kota Contoh" Then
            FooterCopyRight.Text = "Copyright © Mitra Data Software 2011"
        ElseIf FooterCopyRight.Text = "Copyright © Mitra Data Software 2011" Then
            FooterCopyRight.Text = "Computer Software For Integrated Business System"
        ElseIf FooterCopyRight.Text = "Computer Software For Integrated Business System" Then
            FooterCopyRight.Text = "Budi Santoso, S.H."
        ElseIf FooterCopyRight.Text = "Budi Santoso, S.H." Then
            FooterCopyRight.Text = "Mitra Data Komputer"
        End If
    End Sub

    Private Sub mnuDatabaseMaintenance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMaintenance.Click
        With DB_Maintenance
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ServerSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuServerSetting.Click
        With Server

            ' Status is set to "Setting" before Show, so the server form opens in configuration
            ' mode rather than its other uses.
            .Status = "Setting"
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BantuanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BantuanToolStripMenuItem.Click
        Dim StringSativa As String
        Dim Mystring As String
        Dim strReplace As String
        ' Two paths are built here. HelpNamespace gets the startup path with "\bin" replaced by
        ' "\Help", plus "\Help.chm"; for example, C:\App\bin becomes C:\App\Help\Help.chm.
        ' ShowHelp opens the file at the startup path plus "\Help\Help.chm", for example
        ' C:\App\bin\Help\Help.chm.
        StringSativa = Application.StartupPath.ToString
        strReplace = StringSativa.Replace("\bin", "\Help")
        Mystring = strReplace & "\Help.chm"
        Hlp.HelpNamespace = Mystring
        Help.ShowHelp(Me, Application.StartupPath & "\Help\Help.chm")
    End Sub
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' The main window is hidden, not closed, so its state and child forms survive while
        ' Menu_Utama is shown.
        Me.Hide()
        Menu_Utama.Show()
    End Sub

    Private Sub KlasifikasiKreditSumariesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same Reports_General pattern, selecting the credit classification summary. The detail
        ' variant below differs only in the ReportType value.
        ReportType = "PB Kaslifikasi Sumaries"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KlasifikasiKreditDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReportType = "PB Kaslifikasi Detail"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerUserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerUserToolStripMenuItem.Click
        ' Opens the instalment report grouped per user; the savings per-user handler below follows
        ' the same pattern.
        With PB_Angsuran_Per_User
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub PerUserToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerUserToolStripMenuItem1.Click
        With TBS_Transaksi_Per_User
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

End Class
