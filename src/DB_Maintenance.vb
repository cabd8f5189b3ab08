''' <summary>
''' Database maintenance on the database file: checks its integrity and, when it is sound, compacts
''' it, then reports the result and the size before and after.
''' </summary>
Public Class DB_Maintenance

    Private Sub DB_Maintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
    End Sub

    ''' <summary>Size of the database in KB (pages times page size).</summary>
    Private Function Ukuran() As Double
        Dim Pages As Object = New SqlCommand("PRAGMA page_count", CONN.Open).ExecuteScalar
        Dim Size As Object = New SqlCommand("PRAGMA page_size", CONN.Open).ExecuteScalar
        Return CDbl(Pages) * CDbl(Size) / 1024
    End Function

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        If MsgBox("Periksa dan padatkan database sekarang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        RTB.Clear()
        Try
            Dim Sebelum As Double = Ukuran()
            ' Appending "" turns a Nothing result into an empty string, which is not "ok", so no
            ' compaction follows and the result is shown as an error.
            Dim Hasil As String = New SqlCommand("PRAGMA integrity_check", CONN.Open).ExecuteScalar & ""
            RTB.AppendText("Pemeriksaan database : " & Hasil & vbCrLf)
            If Hasil = "ok" Then
                Dim Vacuum As New SqlCommand("VACUUM", CONN.Open)
                Vacuum.ExecuteNonQuery()
                ' Ukuran is called again after VACUUM, so the second figure is the compacted size;
                ' Format rounds both figures to whole KB.
                RTB.AppendText("Database dipadatkan : " & Format(Sebelum, "#,##0") & " KB menjadi " & Format(Ukuran(), "#,##0") & " KB" & vbCrLf)
            End If
            CONN.Close()
            LOG("Proses", "Database Maintenance", "", 0, Hasil)
            MsgBox(RTB.Text, If(Hasil = "ok", MsgBoxStyle.Information, MsgBoxStyle.Critical))
        Catch ex As Exception
            CONN.Close()
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Reached on both paths, since the Catch does not rethrow; a No answer returns before the
        ' cursor is changed.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
