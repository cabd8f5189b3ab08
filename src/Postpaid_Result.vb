''' <summary>
''' The answer to a bill inquiry (MoPulPostpaid), opened by MoPul.GET_Inquiry_Result. Bayar pays
''' it through MoPul.Bayar, with MoPul's payment method.
''' </summary>
Public Class Postpaid_Result
    ''' <summary>
    ''' Set from outside, since Read_MoPulPostpaid does not fill it. btnBayar passes it to
    ''' MoPul.Bayar.
    ''' </summary>
    Public CODE As String
    ''' <summary>
    ''' Filled with tr_id by Read_MoPulPostpaid and sent to MoPul.Bayar as the first argument.
    ''' </summary>
    Public str_id As String
    Dim Ref_ID As String
    ''' <summary>
    ''' Kept from the row so that payment uses the stored amounts rather than the formatted text
    ''' boxes.
    ''' </summary>
    Dim Price, Selling_Price As Double

    ''' <summary>
    ''' Both tr_id and ref_id must match the same MoPulPostpaid row. Only the first match is used.
    ''' </summary>
    Public Sub Read_MoPulPostpaid(ByVal tr_id As String, ByVal ref_id As String)
        Dim dt As New DataTable
        Dim cmd As New SqlCommand("SELECT * FROM MoPulPostpaid WHERE ref_id=@ref_id AND tr_id=@tr_id", CONN.Open)
        cmd.Parameters.AddWithValue("@ref_id", ref_id)
        cmd.Parameters.AddWithValue("@tr_id", tr_id)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(dt)
        CONN.Close()
        ' With no match, no field changes and btnBayar is not enabled by this call.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim Row As DataRow = dt.Rows(0)
        Ref_ID = ref_id
        str_id = tr_id
        Price = Row("price")
        Selling_Price = Row("selling_price")
        txtHp.Text = Row("hp") & ""
        txtNama.Text = Row("tr_name") & ""
        txtPeriode.Text = Row("period") & ""
        ' Amounts are shown with thousands grouping, for example 2500 as 2,500.
        txtNominal.Text = Format(Row("nominal"), "###,##0")
        txtAdmin.Text = Format(Row("admin"), "###,##0")
        txtDenda.Text = Format(Row("denda"), "###,##0")
        txtTotal.Text = Format(Selling_Price, "###,##0")
        ' Bayar becomes usable only after a bill has been loaded.
        btnBayar.Enabled = True
    End Sub

    Private Sub btnBayar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBayar.Click
        If MsgBox("Bayar tagihan " & txtNama.Text & " Rp " & txtTotal.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim Hasil As String = MoPul.Bayar(str_id, Ref_ID, CODE, Price, Selling_Price)
        ' An empty reply shows nothing and leaves Bayar enabled, so the payment can be tried
        ' again.
        If Hasil = "" Then Exit Sub
        MsgBox(Hasil, MsgBoxStyle.Information)
        ' Once a reply comes back, Bayar is disabled so the same bill is not sent twice from this
        ' form.
        btnBayar.Enabled = False
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
