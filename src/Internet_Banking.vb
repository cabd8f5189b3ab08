''' <summary>
''' The customers registered for mobile banking: those with a login password in TBLNasabah, with
''' their failed logins and whether they are blocked.
''' </summary>
Public Class Internet_Banking

    Private Sub Internet_Banking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim dt As New DataTable
        Dim cmd As New SqlCommand("SELECT No_ID, Nama_Nasabah, Alamat, Telephone, TelegramID, InvalidLogin, Blocked FROM TBLNasabah " &
                                  "WHERE Password <> '' AND Nama_Nasabah LIKE @Cari ORDER BY Nama_Nasabah", CONN.Open)
        cmd.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dt)
        CONN.Close()
        DG.DataSource = dt
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
