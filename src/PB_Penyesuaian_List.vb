''' <summary>
''' Lists the payments recorded on old loans (PIUTANG_B_Header rows that PB_Penyesuaian saves with
''' Jurnal_ID 'Data Lama') between dtDari and dtSampai and opens PB_Penyesuaian for a new one.
''' </summary>
Public Class PB_Penyesuaian_List

    Sub SELECT_Penyesuaian()
        Dim dt As New DataTable
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Tgl_Angsuran,Pokok,Bunga,Denda,Jumlah,User_ID FROM PIUTANG_B_Header " & _
                           "WHERE Jurnal_ID='Data Lama' AND Tgl_Bayar BETWEEN @Dari AND @Sampai ORDER BY No_Trx"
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

    Private Sub PB_Penyesuaian_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        SELECT_Penyesuaian()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SELECT_Penyesuaian()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With PB_Penyesuaian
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
