Partial Public Class DB_Upgrade

    ''' <summary>The upgrade's error log beside SP.exe, emptied at each start.</summary>
    Public FileName As String = Path.Combine(Application.StartupPath, "DB_Upgrade.log")
    ''' <summary>
    ''' Reset to zero at each start and raised here by a failed version update or a failed
    ''' extra-view script; the final message is chosen from the log's text, not from this count.
    ''' </summary>
    Public ErrorCount As Integer

    ''' <summary>
    ''' Views that the program reads but CREATE_VIEW does not make, built on its views: each is a
    ''' script in SQL/ and is made after CREATE_VIEW.
    ''' </summary>
    Dim Views_Tambahan() As String = {"rpt_Neraca_Aktiva", "rpt_Neraca_Pasiva"}

    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        StartButton.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ErrorCount = 0
        ' The final status reads the whole log back, so without emptying it here the errors of an
        ' earlier run would mark this run as failed.
        File.WriteAllText(FileName, "")
        txtLog.Text = ""
        PB.Value = 0

        ' The upgrade runs on the UI thread, so each label must be refreshed by hand or it would
        ' not repaint until the handler returns.
        lblStatus.Text = "Menghapus view..."
        lblStatus.Refresh()
        DROP_VIEW()
        PB.Value = 10

        lblStatus.Text = "Upgrade tabel..."
        lblStatus.Refresh()
        UPDATE_TABLE()
        PB.Value = 40

        lblStatus.Text = "Membuat view..."
        lblStatus.Refresh()
        CREATE_VIEW()
        CREATE_VIEW_Tambahan()
        PB.Value = 90

        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The version is written whatever the earlier steps logged; only a failure of this
            ' update itself is counted and logged.
            .CommandText = "UPDATE Ver SET DB_Ver=@Ver"
            .Parameters.AddWithValue("@Ver", AppVer)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                ErrorCount += 1
                File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End Try
        End With
        CONN.Close()
        PB.Value = 100

        txtLog.Text = File.ReadAllText(FileName)
        ' Any text in the log, including drop errors that never raised ErrorCount, turns the
        ' status into the error message.
        If txtLog.Text.Trim = "" Then
            lblStatus.Text = "Upgrade database selesai"
        Else
            lblStatus.Text = "Upgrade database selesai dengan error, lihat " & FileName
        End If
        Me.Cursor = Cursors.Default
        StartButton.Enabled = True
        MsgBox(lblStatus.Text, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' For each extra view, it drops any old copy and then runs its script, reusing one command and
    ''' reopening CONN before each statement.
    ''' </summary>
    Sub CREATE_VIEW_Tambahan()
        Dim cmd As New SqlCommand
        For Each Nama As String In Views_Tambahan
            With cmd
                Try
                    .Connection = CONN.Open
                    .CommandText = "DROP VIEW [dbo].[" & Nama & "]"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' A failed drop is never counted. Only a SqlException with a number other than
                    ' 3701 is logged, and other exception types pass unrecorded.
                    If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                        File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
                    End If
                End Try
                Try
                    .Connection = CONN.Open
                    ' The name is appended straight to SQLFile, so SQLFile must already end with
                    ' the folder separator, giving for example SQLFile & "rpt_Neraca_Aktiva.sql".
                    .CommandText = File.ReadAllText(SQLFile & Nama & ".sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' A create error whose message contains "already" is neither counted nor
                    ' logged.
                    If ex.Message.Contains("already") = False Then
                        ErrorCount += 1
                        File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
                    End If
                End Try
            End With
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
