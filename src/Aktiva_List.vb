''' <summary>
''' Fixed assets (Aktiva_Daftar), edited in the grid; Jenis is an Aktiva_Jenis name and Umur the
''' useful life in months. Simpan replaces the table's rows with the rows of the grid.
''' </summary>
Public Class Aktiva_List
    ''' <summary>
    ''' Bound to the grid, so rows typed into the grid are added to it.
    ''' </summary>
    Dim DT As New DataTable

    Sub SELECT_Aktiva()
        DT = New DataTable
        DTCreate("SELECT * FROM Aktiva_Daftar ORDER BY Kode", DT)
        ' New rows start active, and only active assets are depreciated by AktivaPenyusutan_List.
        DT.Columns("Aktif").DefaultValue = True
        DG.DataSource = DT
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        ' Commits a row still pending in the grid so that it is in DT before saving.
        Me.BindingContext(DT).EndCurrentEdit()
        ' SELECT * loaded every column, so the insert names them all and each parameter shares its
        ' column's name.
        Dim Cols As New List(Of String)
        For Each C As DataColumn In DT.Columns
            Cols.Add(C.ColumnName)
        Next
        ' The whole table is emptied and refilled from DT, so rows removed in the grid are gone;
        ' on an error the rows inserted before it remain.
        Dim cmd As New SqlCommand("DELETE FROM Aktiva_Daftar", CONN.Open)
        Try
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO Aktiva_Daftar (" & String.Join(",", Cols) & ") VALUES(@" & String.Join(",@", Cols) & ")"
            For Each R As DataRow In DT.Rows
                ' Deleted rows can't be read, and they are already gone from the table.
                If R.RowState = DataRowState.Deleted Then Continue For
                cmd.Parameters.Clear()
                For Each C As DataColumn In DT.Columns
                    cmd.Parameters.AddWithValue("@" & C.ColumnName, R(C))
                Next
                cmd.ExecuteNonQuery()
            Next
            LOG("Edit", "Daftar Aktiva", "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        ' Reloading gives fresh Unchanged rows.
        SELECT_Aktiva()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "Daftar Aktiva"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnJenis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJenis.Click
        With Aktiva_Jenis
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPenyusutan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPenyusutan.Click
        With AktivaPenyusutan_List
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Aktiva_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Aktiva()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
