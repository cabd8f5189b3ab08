''' <summary>
''' Top-ups (MoPulPrepaid) by date. Cek Status asks the provider about the chosen top-up through
''' MoPul.CEK_Status, which stores the answer.
''' </summary>
Public Class Prepaid_List
    ''' <summary>
    ''' A new table is built on each refresh and bound to DG.
    ''' </summary>
    Dim dtList As DataTable

    Private Sub Prepaid_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The top-ups are listed as soon as the form opens.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dtList = New DataTable
        ' The pickers' dates bound the tgl column, and rows are ordered by ref_id.
        Dim cmd As New SqlCommand("SELECT tgl,ref_id,tr_id,code,hp,selling_price,price,status,message,sn,No_ID FROM MoPulPrepaid WHERE tgl BETWEEN @Dari AND @Sampai ORDER BY ref_id", CONN.Open)
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dtList)
        CONN.Close()
        DG.DataSource = dtList
    End Sub

    Private Sub btnCekStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCekStatus.Click
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' CEK_Status reads MoPul.Reff_ID, so it must be set before the call. An empty cell becomes
        ' "".
        MoPul.Reff_ID = DG.CurrentRow.Cells("ref_id").Value & ""
        MoPul.CEK_Status()
        ' The list is reloaded so the answer that CEK_Status stored shows in the grid.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
