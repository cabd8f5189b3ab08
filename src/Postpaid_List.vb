''' <summary>
''' Bill inquiries and payments (MoPulPostpaid) by inquiry date. Bayar pays the chosen bill through
''' MoPul.Bayar; Cek Status asks the provider about it.
''' </summary>
Public Class Postpaid_List
    ''' <summary>
    ''' Replaced on every refresh and bound to DG. Its columns are the ones the handlers below read
    ''' by name.
    ''' </summary>
    Dim dtList As DataTable

    Private Sub Postpaid_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The list is filled as soon as the form loads, using whatever dates the pickers hold at
        ' that moment.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dtList = New DataTable
        ' The pickers' dates, stripped of time, bound the inquiry dates. Rows are ordered by
        ' ref_id.
        Dim cmd As New SqlCommand("SELECT tgl_inquiry,ref_id,tr_id,code,hp,tr_name,period,nominal,admin,denda,selling_price,price,response_code,message,tgl_bayar FROM MoPulPostpaid WHERE tgl_inquiry BETWEEN @Dari AND @Sampai ORDER BY ref_id", CONN.Open)
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dtList)
        ' The connection is closed once Fill has copied the rows, and the grid works on the
        ' in-memory table.
        CONN.Close()
        DG.DataSource = dtList
    End Sub

    Private Sub btnBayar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBayar.Click
        ' If no row is selected, nothing happens.
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim Row As DataRowView = DG.CurrentRow.DataBoundItem
        ' Appending "" turns a DBNull into an empty string, so a bill counts as unpaid only while
        ' tgl_bayar is null or empty.
        If Row("tgl_bayar") & "" <> "" Then
            MsgBox("Tagihan Sudah Dibayar.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The "###,##0" format groups thousands, so 150000 shows as 150,000. Only a Yes answer
        ' goes on to pay.
        If MsgBox("Bayar tagihan " & Row("tr_name") & " Rp " & Format(Row("selling_price"), "###,##0") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' tr_id and code are forced to strings. ref_id and both prices pass as stored.
        Dim Hasil As String = MoPul.Bayar(Row("tr_id") & "", Row("ref_id"), Row("code") & "", Row("price"), Row("selling_price"))
        ' An empty reply shows no message.
        If Hasil <> "" Then MsgBox(Hasil, MsgBoxStyle.Information)
        ' The list is reloaded so the row's new payment state appears.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnCekStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCekStatus.Click
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' The ref_id cell is forced to a string, so an empty cell is sent as "". The provider's
        ' reply is shown as is, and then the list is reloaded.
        MsgBox(MoPul.Cek_StatusPostpaid(DG.CurrentRow.Cells("ref_id").Value & ""), MsgBoxStyle.Information)
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
