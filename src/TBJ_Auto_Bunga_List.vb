''' <summary>
''' List of the automatic deposit-interest withdrawals (TBJ_Bunga_Auto) in a period. It holds
''' dtDari and dtSampai that Reports_General reads for "TBJ Beban Bunga".
''' </summary>
Public Class TBJ_Auto_Bunga_List
    ''' <summary>
    ''' Replaced by each refresh and bound to DG as the grid's data.
    ''' </summary>
    Private dtList As DataTable

    Private Sub TBJ_Auto_Bunga_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' The period is set before the first refresh, so the grid opens already filled for it.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' BETWEEN includes both ends, and both parameters are plain dates. So a period of 1
            ' Mar to 15 Mar also lists the rows dated 1 Mar and 15 Mar.
            .CommandText = "SELECT * FROM TBJ_Bunga_Auto WHERE Tgl_Trx BETWEEN @Dari AND @Sampai ORDER BY No_Trx"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        ' A new table each time means a failed query leaves the grid empty instead of showing the
        ' previous result.
        dtList = New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dtList)
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        ' The grid is rebound after the connection is closed, whether or not the fill succeeded.
        DG.DataSource = dtList
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "TBJ Beban Bunga"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
