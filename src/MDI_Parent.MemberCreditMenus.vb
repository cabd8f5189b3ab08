Imports System.Data.SqlClient
Imports agsXMPP
Imports System.Data.OleDb
Imports System.Net.Mail

Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Several menu items open the same Reports_General instance and differ only in the ReportType
    ''' string. ReportType is assigned first, so the value is already in place when the form is
    ''' shown. When Mode is "Basic" the MdiParent assignment is skipped, and the form opens as its
    ''' own top-level window instead of inside this MDI container.
    ''' </summary>
    Private Sub DaftarAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLAg_Daftar.Click
        ReportType = "Daftar Anggota"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub SimpananAnggotaToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLAg_Simpanan.Click

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the report items without a ReportType. Saham_Bulanan is hosted
    ''' inside this window unless Mode is "Basic".
    ''' </summary>
    Private Sub BulanSahamToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLAg_BulanSaham.Click
        With Saham_Bulanan
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BulanSahamTotalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLAg_TahunSaham.Click
        With Saham_Tahunan
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PembagianSHU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLAg_SHU.Click
        With Saham_Pembagian
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Saham_Proses becomes an MDI child regardless of Mode. Unlike the report screens above, it
    ''' stays inside this window even in Basic mode.
    ''' </summary>
    Private Sub ProsesBulanSahamAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBulan_Saham.Click
        With Saham_Proses
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerKolektorToolStripMenuItem.Click
        With TBS_Transaksi_Per_Kolektor
            If Mode <> "Basic" Then .MdiParent = Me
            ' Source is assigned before Show, so the form already carries the "Transaksi Tabungan
            ' Per Kolektor" label when it first appears.
            .Source = "Transaksi Tabungan Per Kolektor"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarNasabahPerKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLTBS_NasabahKolektor.Click
        ' MsgBox is modal, so the collector picker only appears after the user has dismissed this
        ' prompt.
        MsgBox("Silahkan Pilih Kolektor", MsgBoxStyle.Information)
        With Find_Kolektor
            ' Find_Kolektor is shared with ToolStripMenuItem15. Status tells it which listing the
            ' chosen collector is for: "Daftar Nasabah" here and "TBB Nasabah" there. It is set
            ' before Show so it holds when the form appears.
            .Status = "Daftar Nasabah"
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuPengurus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPengurus.Click
        ' Pengurus is always made an MDI child, whatever Mode holds.
        With Pengurus
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub HakAksesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHakAkses.Click
        With Hak_AksesFrm
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuLPB_Nasabah_Jaminan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLPB_Nasabah_Jaminan.Click
        ReportType = "PB Daftar Jaminan"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' The three arrears items share Reports_General and differ only in the suffix of ReportType:
    ''' "By No_Rek", "By Lama" and "By Jumlah".
    ''' </summary>
    Private Sub mnuTunggakanByNoRek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTunggakanByNoRek.Click
        ReportType = "PB Tunggakan By No_Rek"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTunggakanByLama_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTunggakanByLama.Click
        ReportType = "PB Tunggakan By Lama"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTunggakanByJumlah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTunggakanByJumlah.Click
        ReportType = "PB Tunggakan By Jumlah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuWebUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWebUser.Click
        With Users_Web
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub PenerimaanDepositoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenerimaanDepositoToolStripMenuItem.Click
        ' Deposit receipts and withdrawals use Reports_WithDate rather than Reports_General. This
        ' form is always made an MDI child regardless of Mode. ReportType chooses between "TBJ
        ' Penerimaan" and "TBJ Penarikan".
        ReportType = "TBJ Penerimaan"
        With Reports_WithDate
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenarikanDepositoToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenarikanDepositoToolStripMenuItem.Click
        ReportType = "TBJ Penarikan"
        With Reports_WithDate
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub OSKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OSKToolStripMenuItem.Click
        Try
            ' Major and Minor are joined as text, not added, before conversion. For example, 6.1
            ' gives "61", which is not above 61, so osk.exe runs. Versions 6.2 and 10.0 give 62
            ' and 100, both above 61, so TabTip.exe is started from its fixed path.
            If CDbl(System.Environment.OSVersion.Version.Major.ToString & System.Environment.OSVersion.Version.Minor.ToString) > 61 Then
                System.Diagnostics.Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
            Else
                System.Diagnostics.Process.Start("osk.exe")
            End If
        Catch ex As Exception
            ' A failure to start either program is reported with this method's name and the
            ' exception text rather than passed on.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It downloads the text at My.Settings.Update_URL and pulls three
    ''' quoted values out of it by plain string search. The values are stored in the class fields
    ''' Lattest, Link and Note, which RunWorkerCompleted reads afterwards. Any exception, including
    ''' a network failure, is swallowed silently. Fields not reached before the failure keep
    ''' whatever they held before.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        ' q holds a single double-quote character. It is used both to build each search key and to
        ' find where each value ends.
        Dim q As String = ChrW(34)

        Try
            Dim wc As New Net.WebClient
            ' The same User-Agent value is sent here and in the manual check below.
            wc.Headers.Add("User-Agent", "SP-KSP")
            Dim resp As String = wc.DownloadString(My.Settings.Update_URL)
            Dim str_tmp As String

            'Lattest
            str_tmp = q & "lattest" & q & ":" & q
            ' The key "lattest":" is 11 characters long. Given the text {"lattest":"2.5"}, the key
            ' starts at index 1, so vStart is 12. The next quote is at 15, and Substring(12, 3)
            ' yields "2.5". A value always ends at the first double quote after its key.
            Dim iStart As Integer = resp.IndexOf(str_tmp)

            ' IndexOf returns -1 when the key is absent. The block is then skipped and the field
            ' keeps its previous value.
            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Lattest = resp.Substring(vStart, iEnd - vStart)
            End If

            'Link
            str_tmp = q & "link" & q & ":" & q
            ' The same extraction is repeated for the link. RunWorkerCompleted later rewrites this
            ' link before handing it to the downloader.
            iStart = resp.IndexOf(str_tmp)

            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Link = resp.Substring(vStart, iEnd - vStart)
            End If

            'Note
            str_tmp = q & "note" & q & ":" & q
            ' The note is copied verbatim into the updater dialog's text box.
            iStart = resp.IndexOf(str_tmp)

            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Note = resp.Substring(vStart, iEnd - vStart)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork has finished, so it can work with forms directly. Lattest
    ''' is converted with CDbl and compared numerically with AppVer, so "2.10" counts as 2.1 and
    ''' ranks below "2.5". An update is offered only when the fetched number is strictly greater.
    ''' </summary>
    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted
        If CDbl(Lattest) > AppVer Then
            With Dialog_Updater
                .lblVersi.Text = "Versi " & Lattest & " Tersedia. Update Sekarang?"
                .RTB.Text = Note
                ' ShowDialog blocks until the dialog closes, so the DialogResult test below reads
                ' the user's choice.
                .ShowDialog()
            End With
            If Dialog_Updater.DialogResult = System.Windows.Forms.DialogResult.OK Then
                With Update_Downloader
                    ' Replace turns a link containing "open?id" into one containing
                    ' "uc?export=download&id" and keeps the id value that follows it. A link
                    ' without that text passes through unchanged.
                    .FileURL = Link.Replace("open?id", "uc?export=download&id")
                    .MdiParent = Me
                    .Show()
                    .Focus()
                    ' PerformClick starts the download at once, so the user never has to press the
                    ' button on Update_Downloader.
                    .btnDownload.PerformClick()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The manual version of the background check. It repeats the same download and key search
    ''' synchronously on the UI thread. The results go into local variables that shadow the class
    ''' fields, so the values DoWork stored are left untouched. Unlike the background path, it tells
    ''' the user when no newer version exists and reports any failure.
    ''' </summary>
    Private Sub CheckUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckUpdateToolStripMenuItem.Click
        ' The wait cursor covers the blocking download. Every exception is caught below, so the
        ' reset at the end is always reached.
        Me.Cursor = Cursors.WaitCursor

        Dim q As String = ChrW(34)
        Dim str_tmp As String

        Try
            Dim wc As New Net.WebClient
            wc.Headers.Add("User-Agent", "SP-KSP")
            Dim resp As String = wc.DownloadString(My.Settings.Update_URL)
            Dim Link As String = ""
            Dim Lattest As String = ""
            Dim Note As String = ""

            'Link
            str_tmp = q & "link" & q & ":" & q
            Dim iStart As Integer = resp.IndexOf(str_tmp)

            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Link = resp.Substring(vStart, iEnd - vStart)
            End If

            'Lattest
            Lattest = ""
            ' Lattest starts empty. If the key is missing it stays empty, CDbl then throws, and
            ' the catch shows the connection message even though the download itself succeeded.
            str_tmp = q & "lattest" & q & ":" & q
            iStart = resp.IndexOf(str_tmp)

            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Lattest = resp.Substring(vStart, iEnd - vStart)
            End If

            'Note
            Note = ""
            str_tmp = q & "note" & q & ":" & q
            iStart = resp.IndexOf(str_tmp)

            If iStart > 0 Then
                Dim vStart As Integer = iStart + str_tmp.Length
                Dim iEnd As Integer = resp.IndexOf(q, vStart)
                Note = resp.Substring(vStart, iEnd - vStart)
            End If
            ' Equal versions fall to the Else branch and are reported as already up to date.
            If CDbl(Lattest) > AppVer Then
                With Dialog_Updater
                    .lblVersi.Text = "Versi " & Lattest & " Tersedia. Update Sekarang?"
                    .RTB.Text = Note
                    .ShowDialog()
                End With
                If Dialog_Updater.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    With Update_Downloader
                        .FileURL = Link.Replace("open?id", "uc?export=download&id")
                        .MdiParent = Me
                        .Show()
                        .Focus()
                        .btnDownload.PerformClick()
                    End With
                End If
            Else
                MsgBox("Anda Sudah Memiliki Versi Terbaru", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any exception ends here with the same message: a network error, a failed substring
            ' or a failed number conversion.
            MsgBox("Error Checking Update. Please Check Your Internet Connection", MsgBoxStyle.Information)
        End Try


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JenisTabunganBerjangkaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJenisTBB.Click
        ' The TBB setup and list screens are always MDI children, whatever Mode holds.
        With TBB_Jenis
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TabunganBerjangkaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBB.Click
        With TBB_Nasabah_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTBB_Transaksi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBBTrx.Click
        With TBB_Transaksi_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTBBPindahSaldo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With TBB_Pemindahan_Saldo
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Prevents posting this month's term-savings interest twice. It looks in TBB_Transaksi for a
    ''' row whose Keterangan equals "Bunga T.Berjangka Bulan " followed by today's month formatted
    ''' as "MMM yy", for example "Bunga T.Berjangka Bulan Mar 24" under an English culture. The
    ''' match is exact, so it only finds rows whose text was built with the same format and culture.
    ''' </summary>
    Private Sub mnuTBB_Bunga_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBBBunga.Click
        Dim sqlCmd As New SqlClient.SqlCommand
        With sqlCmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBB_Transaksi WHERE Keterangan=@Keterangan"
            .Parameters.AddWithValue("@Keterangan", "Bunga T.Berjangka Bulan " & Format(Date.Today.Date, "MMM yy"))
            ' Any error from the query or from opening the forms is swallowed. On failure neither
            ' form opens and no message appears.
            Try
                ' Reader is a class-level field, not a local variable.
                Reader = .ExecuteReader
                ' When an interest row already exists, the transaction list is opened with status
                ' "Bunga" and refreshed. The existing postings are shown instead of allowing a
                ' second run.
                If Reader.HasRows Then
                    MsgBox("Transaksi Bunga Tabungan Berjangka Bulan " & Format(Date.Today.Date, "MMM yy") & " Sudah Ada.", MsgBoxStyle.Exclamation)
                    With TBB_Transaksi_List
                        .Status_Transaksi = "Bunga"
                        If Mode <> "Basic" Then .MdiParent = Me
                        .Show()
                        .Focus()
                        .btnRefresh.PerformClick()
                    End With
                Else
                    With TBB_Bunga
                        If Mode <> "Basic" Then .MdiParent = Me
                        ' Save is enabled and Cancel disabled, so TBB_Bunga opens ready for a new
                        ' posting.
                        .btnSimpan.Enabled = True
                        .btnCancel.Enabled = False
                        .Show()
                        .Focus()
                    End With
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub

    Private Sub btnLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogout.Click
        ' Logout is set to True before Close, so the flag already holds while this form closes.
        Logout = True
        Me.Close()
        Me.Dispose()
        With Login
            ' The login fields are emptied and the caret is placed in the user box, so the next
            ' sign-in starts blank.
            .txtUser.Text = ""
            .txtPassword.Text = ""
            .Show()
            .txtUser.Select()
        End With

    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        With TBB_Transaksi_Per_Kolektor
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ReportType = "TBB Daftar Nasabah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        MsgBox("Silahkan Pilih Kolektor", MsgBoxStyle.Information)
        With Find_Kolektor
            ' The same picker as the savings listing, with Status "TBB Nasabah" selecting the
            ' term-savings customer list.
            .Status = "TBB Nasabah"
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' This report has no form of its own. Answering Yes opens TBB_Transaksi_List and presses
        ' its print button directly; answering No does nothing.
        Msg = MsgBox("Laporan Transaksi Tabungan Berjangka Dapat Dicetak Pada Transaksi Tabungan. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            With TBB_Transaksi_List
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .btnPrint.PerformClick()
            End With
        End If
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        With TBB_Transaksi_Per_Nasabah
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        With TBB_Transaksi_Per_User
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        Msg = MsgBox("Laporan Beban Bunga Bulanan Dapat Dicetak Pada Transaksi Bunga Bulanan. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            With TBB_Transaksi_List
                .Status_Transaksi = "Bunga"
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .Focus()
                ' Refresh is pressed before Print, so the list is reloaded under the "Bunga"
                ' status first and then printed.
                .btnRefresh.PerformClick()
                .btnPrint.PerformClick()
            End With
        End If
    End Sub

    Private Sub AdministrasiKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdministrasiKreditToolStripMenuItem.Click
        ' The credit screens, like the TBB setup screens, are always MDI children regardless of
        ' Mode.
        With Administrasi_Kredit
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KreditRekeningKoranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKRK.Click
        With KRK_Nasabah_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KreditBulananToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKreditBulanan.Click
        With PB_Nasabah_List
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TransaksiToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKRKTrx.Click
        With KRK_Transaksi_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Guards the month-end interest run for the current-account credit. It checks whether this
    ''' calendar month already has a matching row in KRK_Transaksi. A row matches when it is dated
    ''' between the first and last day of the month, has Kode_Trx 4001, 4002, 5001 or 5002, and has
    ''' a Keterangan containing "Bunga RC Bulan" or "Bunga Giro Bulan".
    ''' </summary>
    Private Sub ProsesBungaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKRKBunga.Click

        Dim sqlCmd As New SqlClient.SqlCommand
        With sqlCmd
            .Connection = CONN.Open
            .CommandText = "Select * From KRK_Transaksi WHERE Tgl_Trx Between @TglAwal AND @TglAkhir AND (Kode_Trx='4001' OR Kode_Trx='4002' Or Kode_Trx='5001' OR Kode_Trx='5002') AND (Keterangan Like '%Bunga RC Bulan%' OR Keterangan Like '%Bunga Giro Bulan%') Order By No_Trx"
            ' Both dates are passed as strings through CStr, so the text sent follows the current
            ' culture's date format.
            .Parameters.AddWithValue("@TglAwal", CStr(GetFirstDayOfMonth(Date.Today.Date)))
            .Parameters.AddWithValue("@TglAkhir", CStr(GetLastDayOfMonth(Date.Today.Date)))
            Try
                Reader = .ExecuteReader
                If Reader.HasRows Then
                    MsgBox("Transaksi Bunga dan Administrasi Rekening Koran Bulan " & Format(Date.Today.Date, "MMM yy") & " Sudah Ada.", MsgBoxStyle.Exclamation)
                    With KRK_Transaksi_List
                        .Status_Transaksi = "Bunga"
                        If Mode <> "Basic" Then .MdiParent = Me
                        .Show()
                        .Focus()
                        .btnRefresh.PerformClick()
                    End With
                Else
                    ' Running before month end requires confirmation. The message states the days
                    ' left: on the 20th of a 31-day month, DateDiff returns 11. The confirmed path
                    ' and the month-end path open KRK_Bunga the same way, with Save enabled.
                    If (Date.Today.Date < (GetLastDayOfMonth(Date.Today.Date))) Then
                        Msg = MsgBox("Hari ini Bukan Hari Terakhir Bulan Ini. Pastikan " & DateDiff(DateInterval.Day, Date.Today.Date, (GetLastDayOfMonth(Date.Today.Date))) & " Hari Setelah Hari Ini Tidak Ada Transaksi Rekening Koran Lagi. Lanjutkan Transaksi?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                        If Msg = MsgBoxResult.Yes Then
                            With KRK_Bunga
                                If Mode <> "Basic" Then .MdiParent = Me
                                .btnSimpan.Enabled = True
                                .Show()
                                .Focus()
                            End With
                        End If
                    Else
                        With KRK_Bunga
                            If Mode <> "Basic" Then .MdiParent = Me
                            .btnSimpan.Enabled = True
                            .Show()
                            .Focus()
                        End With
                    End If
                End If
            Catch ex As Exception
                ' Unlike the term-savings version, errors here are shown together with the method
                ' name.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    Private Sub PindahkanSaldoBulanLaluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKRKPindah.Click
        With KRK_Pemindahan_Saldo
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        ' Opens the KRK list under status "Bunga", refreshes it and prints straight away, without
        ' the Yes/No prompt used by the other print items.
        With KRK_Transaksi_List
            .Status_Transaksi = "Bunga"
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
            .btnPrint.PerformClick()
        End With
    End Sub

    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        ReportType = "KRK Daftar Nasabah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        ' Follows the same pattern as the term-savings transaction report. Yes opens
        ' KRK_Transaksi_List and presses its print button; No does nothing.
        Msg = MsgBox("Laporan Transaksi Dapat Dicetak Pada Transaksi Rekening Koran. Apakah Anda akan membukanya sekarang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            With KRK_Transaksi_List
                If Mode <> "Basic" Then .MdiParent = Me
                .Show()
                .btnPrint.PerformClick()
            End With
        End If
    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        With KRK_Transaksi_Per_Nasabah
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        With KRK_Transaksi_Per_User
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratPeringatanToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratPeringatanToolStripMenuItem1.Click
        With PB_Peringatan
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub CetakRekeningKoranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakRekeningKoranToolStripMenuItem.Click
        With KRK_Rekening_Koran
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuKRKTambahLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKRKPerpanjang.Click
        ' KRK_Perpanjang_List is always made an MDI child, whatever Mode holds.
        With KRK_Perpanjang_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub NasabahJatuhTempoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NasabahJatuhTempoToolStripMenuItem.Click
        ' The due-date customer list is another Reports_General variant, selected by the
        ' ReportType string "KRK Nasabah JT".
        ReportType = "KRK Nasabah JT"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
End Class
