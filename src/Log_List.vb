''' <summary>The activity log (table Log, written by LOG) between two dates.</summary>
Public Class Log_List

    Private Sub Log_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' Load reuses the refresh handler.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim dt As New DataTable
        Dim cmd As New SqlCommand("SELECT Tanggal, Jam, Username, Keterangan FROM Log WHERE Tanggal BETWEEN @Dari AND @Sampai ORDER BY Tanggal, Jam", CONN.Open)
        ' Both dates are passed as yyyy-MM-dd text, so the time of day is dropped, and BETWEEN
        ' includes both end dates.
        cmd.Parameters.AddWithValue("@Dari", Format(dtDari.Value, "yyyy-MM-dd"))
        cmd.Parameters.AddWithValue("@Sampai", Format(dtSampai.Value, "yyyy-MM-dd"))
        Dim da As New SqlDataAdapter(cmd)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The connection is closed whether Fill succeeded or failed.
        CONN.Close()
        ' After a failure, the grid shows the empty table.
        DG.DataSource = dt
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
