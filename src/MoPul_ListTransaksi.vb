''' <summary>The booked PPOB purchases (MoPul_Transaksi) by date, with their totals.</summary>
Public Class MoPul_ListTransaksi
    Dim dtList As DataTable

    Private Sub MoPul_ListTransaksi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The refresh handler is reused so the list opens already filled for the pickers' current
        ' dates.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dtList = New DataTable
        ' BETWEEN keeps both ends, and both take only the picker's date, so a one-day range is
        ' Dari equal to Sampai; a Dari later than Sampai returns no rows.
        Dim cmd As New SqlCommand("SELECT * FROM MoPul_Transaksi WHERE Tgl BETWEEN @Dari AND @Sampai ORDER BY Tgl, No_Trx", CONN.Open)
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dtList)
        CONN.Close()
        DG.DataSource = dtList
        ' With no rows, each SUM comes back as DBNull, and FormatDecimal receives that value as it
        ' is.
        Dim Harga As Object = dtList.Compute("SUM(Harga)", "")
        Dim Laba As Object = dtList.Compute("SUM(Laba)", "")
        lblTotal.Text = dtList.Rows.Count & " Transaksi   Harga Rp " & FormatDecimal(Harga) & "   Laba Rp " & FormatDecimal(Laba)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
