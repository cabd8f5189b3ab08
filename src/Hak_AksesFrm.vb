''' <summary>
''' The access rights of each user level: one row of Hak_Akses per Level, one tick per right that
''' MDI_Parent.Hak_Akses applies to the menus at login. Rows are edited, added or deleted in the
''' grid and written by Save.
''' </summary>
Public Class Hak_AksesFrm

    Private dtHak_Akses As DataTable

    Private Sub Hak_AksesFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LOAD_Hak_Akses()
    End Sub

    Public Sub LOAD_Hak_Akses()
        dtHak_Akses = New DataTable
        DTCreate("SELECT * FROM Hak_Akses ORDER BY Level", dtHak_Akses)
        ' A new level starts with every right off; Hak_Akses cannot read an empty right.
        For Each Kolom As DataColumn In dtHak_Akses.Columns
            If Kolom.DataType Is GetType(Boolean) Then Kolom.DefaultValue = False
        Next
        DG.DataSource = dtHak_Akses
        DG.Columns("Level").Frozen = True
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Me.BindingContext(dtHak_Akses).EndCurrentEdit()
        Dim Kolom As New List(Of String)
        For Each c As DataColumn In dtHak_Akses.Columns
            Kolom.Add(c.ColumnName)
        Next
        For Each Row As DataRow In dtHak_Akses.Rows
            If Row.RowState = DataRowState.Unchanged Then Continue For
            Dim cmdHak_Akses As New SqlCommand
            With cmdHak_Akses
                .Connection = CONN.Open
                If Row.RowState = DataRowState.Deleted Then
                    .CommandText = "DELETE FROM Hak_Akses WHERE Level=@Lama"
                ElseIf Row.RowState = DataRowState.Added Then
                    .CommandText = "INSERT INTO Hak_Akses ([" & String.Join("],[", Kolom) & "]) VALUES(@" & String.Join(",@", Kolom) & ")"
                Else
                    .CommandText = "UPDATE Hak_Akses SET " & String.Join(",", Kolom.Select(Function(k) "[" & k & "]=@" & k)) & " WHERE Level=@Lama"
                End If
                If Row.RowState <> DataRowState.Added Then .Parameters.AddWithValue("@Lama", Row("Level", DataRowVersion.Original))
                If Row.RowState <> DataRowState.Deleted Then
                    For Each k As String In Kolom
                        .Parameters.AddWithValue("@" & k, Row(k))
                    Next
                End If
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            End With
        Next
        CONN.Close()
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        LOAD_Hak_Akses()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

End Class
