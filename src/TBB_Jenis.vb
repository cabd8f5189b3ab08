''' <summary>
''' Term-savings products (TBB_Jenis): rate, term in months and minimum premium per product,
''' edited in the grid and written by Simpan. TBB_Tabel offers these products.
''' </summary>
Public Class TBB_Jenis
    Private dtProduk As DataTable

    Private Sub SELECT_Produk()
        dtProduk = New DataTable
        Try
            DTCreate("SELECT * FROM TBB_Jenis ORDER BY Jenis", dtProduk)
            dtProduk.AcceptChanges()
        Catch ex As Exception
            MsgBox("Error Getting TBB_Jenis " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        DG.DataSource = dtProduk
    End Sub

    ''' <summary>
    ''' Writes the grid's changes: a removed row is deleted, a changed row is deleted by its old
    ''' name and inserted again, a new row is inserted.
    ''' </summary>
    Private Sub SIMPAN()
        DG.EndEdit()
        Me.BindingContext(dtProduk).EndCurrentEdit()
        For Each Row As DataRow In dtProduk.Rows
            If Row.RowState = DataRowState.Deleted Or Row.RowState = DataRowState.Modified Then
                Dim cmdDelete As New SqlCommand("DELETE FROM TBB_Jenis WHERE Jenis=@Jenis", CONN.Open)
                cmdDelete.Parameters.AddWithValue("@Jenis", Row("Jenis", DataRowVersion.Original))
                cmdDelete.ExecuteNonQuery()
            End If
            If Row.RowState = DataRowState.Added Or Row.RowState = DataRowState.Modified Then
                Dim Kolom As New List(Of String)
                Dim cmdInsert As New SqlCommand
                cmdInsert.Connection = CONN.Open
                For Each c As DataColumn In dtProduk.Columns
                    Kolom.Add(c.ColumnName)
                    cmdInsert.Parameters.AddWithValue("@" & c.ColumnName, Row(c))
                Next
                cmdInsert.CommandText = "INSERT INTO TBB_Jenis (" & String.Join(",", Kolom) & ") VALUES(@" & String.Join(",@", Kolom) & ")"
                cmdInsert.ExecuteNonQuery()
            End If
        Next
        CONN.Close()
    End Sub

    Private Sub TBB_Jenis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        SELECT_Produk()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SIMPAN()
            LOG("Edit", "Jenis Tabungan Berjangka", "", 0, "")
            MsgBox("Jenis Tabungan Berjangka Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        SELECT_Produk()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
