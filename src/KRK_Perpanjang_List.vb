''' <summary>
''' Lists the overdraft renewals and limit changes (KRK_Perpanjang) between dtDari and dtSampai and
''' opens KRK_Perpanjang for a new one.
''' </summary>
Public Class KRK_Perpanjang_List

    Sub SELECT_KRK_Perpanjang()
        Dim dt As New DataTable
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Perpanjang WHERE Tgl_Trx BETWEEN @Dari AND @Sampai ORDER BY No_Trx"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            CONN.Close()
            DG.DataSource = dt
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub KRK_Perpanjang_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        SELECT_KRK_Perpanjang()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SELECT_KRK_Perpanjang()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With KRK_Perpanjang
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
