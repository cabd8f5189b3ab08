''' <summary>
''' List of members' deposits and withdrawals (Anggota_Simpanan) in a period. Setoran opens
''' Anggota_Simpanan and Penarikan opens Anggota_Penarikan; both click btnRefresh after a save.
''' </summary>
Public Class Anggota_Simpanan_List
    ''' <summary>
    ''' Replaced by a fresh table on every refresh and rebound to DG, so no rows from an earlier
    ''' period stay in the grid.
    ''' </summary>
    Private dtList As DataTable

    Private Sub Anggota_Simpanan_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' The default period runs from the first day of the current month through today.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        ' The grid is filled on opening by calling the refresh handler directly.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The LEFT JOIN keeps a transaction whose member number has no Anggota_Daftar row; its
            ' Nama then comes back empty.
            .CommandText = "SELECT S.NoTrx, S.TglTrx, S.NoAnggota, A.Nama, S.SP, S.SW, S.SS, S.Jurnal_ID " & _
                           "FROM Anggota_Simpanan S LEFT JOIN Anggota_Daftar A ON S.NoAnggota=A.NoAnggota " & _
                           "WHERE S.TglTrx BETWEEN @Dari AND @Sampai ORDER BY S.NoTrx"
            ' Only the date part of each picker is passed, so the time of day on the controls
            ' plays no part in the range.
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        dtList = New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dtList)
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        DG.DataSource = dtList
        ' The three amount columns show group separators and no decimals, right-aligned: 1500000
        ' shows as 1,500,000 where the comma is the group separator.
        For Each Kolom As String In New String() {"SP", "SW", "SS"}
            DG.Columns(Kolom).DefaultCellStyle.Format = "###,##0"
            DG.Columns(Kolom).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    Private Sub btnSimpanan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpanan.Click
        With Anggota_Simpanan
            .Status = "New"
            ' With Mode "Basic" the form opens as its own window; otherwise it is placed inside
            ' MDI_Parent. The default form instance is reused, so a second click brings the same
            ' form forward.
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPenarikan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenarikan.Click
        With Anggota_Penarikan
            ' Same pattern as the deposit button, for the withdrawal form.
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
