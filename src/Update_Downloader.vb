''' <summary>
''' Downloads the update file at FileURL into the program's folder and reports where it is.
''' MDI_Parent sets FileURL and clicks btnDownload.
''' </summary>
Public Class Update_Downloader
    Public FileURL As String = ""

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        lblFile.Text = FileURL
        lblStatus.Text = "Downloading..."
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The file name is the last segment of the URL path. For a URL ending in "/" that is
            ' empty, so "Update" is used. A FileURL that is not an absolute URI makes New Uri
            ' throw, and the Catch reports it.
            Dim Nama As String = Path.GetFileName(New Uri(FileURL).LocalPath)
            If Nama = "" Then Nama = "Update"
            Dim Tujuan As String = Path.Combine(Application.StartupPath, Nama)
            Dim wc As New Net.WebClient
            wc.Headers.Add("User-Agent", "SP-KSP")
            ' The file is written next to the program, replacing a file of the same name there.
            wc.DownloadFile(FileURL, Tujuan)
            lblStatus.Text = "Selesai: " & Tujuan
            MsgBox("Update tersimpan di " & Tujuan, MsgBoxStyle.Information)
        Catch ex As Exception
            lblStatus.Text = "Gagal: " & ex.Message
            MsgBox("Download Gagal. " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' This runs after both success and failure, since the Catch does not rethrow.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
