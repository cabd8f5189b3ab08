''' <summary>
''' Lists the journals of the period whose lines do not balance (total debit differs from total
''' credit).
''' </summary>
Public Class Jurnal_Bermasalah

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Lines are grouped by journal number, with the earliest line date shown as Tanggal. A
        ' journal appears only when its debit and credit totals differ. Only lines dated inside
        ' the period count, so a journal whose lines straddle a period edge is judged on its
        ' in-range lines alone.
        Dim cmd As New SqlCommand("SELECT No_Trx,MIN(Tanggal) AS Tanggal,SUM(Debet) AS Debet,SUM(Kredit) AS Kredit FROM Jurnal_Detail " & _
            "WHERE Tanggal BETWEEN @Dari AND @Sampai GROUP BY No_Trx HAVING SUM(Debet)<>SUM(Kredit) ORDER BY No_Trx", CONN.Open)
        ' Both bounds are passed as dates without a time part. BETWEEN therefore takes in both end
        ' days for lines stored with a bare date.
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Dim DT As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)
        CONN.Close()
        DG.DataSource = DT
        If DT.Rows.Count = 0 Then MsgBox("Tidak Ada Jurnal Bermasalah.", MsgBoxStyle.Information)
    End Sub

    Private Sub Jurnal_Bermasalah_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The period defaults to the current calendar month.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = GetLastDayOfMonth(Date.Today)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
