''' <summary>
''' List of the savings collectors (TBS_Kolektor). Baru opens TBS_Kolektor, the collector entry
''' screen; Ubah or a double-click opens it on the chosen collector.
''' </summary>
Public Class Kolektors
    ''' <summary>
    ''' Replaced by a new table on each refresh.
    ''' </summary>
    Private dtList As DataTable

    Private Sub Kolektors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Allows a BackColor with transparency, such as a FormColour setting that is partly
        ' transparent.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' Load reuses the refresh handler to fill the grid.
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dtList = New DataTable
        Try
            DTCreate("Select * From TBS_Kolektor Order By Nama", dtList)
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        ' After a failed load, the grid is bound to the new empty table, so it shows no rows
        ' instead of the previous list.
        DG.DataSource = dtList
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With TBS_Kolektor
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' With no selected row, nothing opens.
        If DG.CurrentRow Is Nothing Then Exit Sub
        With TBS_Kolektor
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' Appending "" turns a DBNull ID into an empty string. The ID is set after Show, and
            ' CEK_Kolektor then loads that collector.
            .txtID_Kolektor.Text = DG.Item("ID_Kolektor", DG.CurrentRow.Index).Value & ""
            .CEK_Kolektor()
        End With
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        ' Header clicks have row index -1 and are ignored.
        If e.RowIndex >= 0 Then btnEdit.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
