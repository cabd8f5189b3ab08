''' <summary>
''' Chart of accounts: the categories (Akun_Category) as a tree with their accounts, and the
''' accounts of the selected category (Akun_Daftar) in a grid that Simpan writes back.
''' </summary>
Public Class Account
    ''' <summary>
    ''' The selected category's accounts as SELECT_Akun loaded them. Every row starts Unchanged, so
    ''' once Simpan copies the grid back, RowState alone tells which rows to insert, update or
    ''' delete.
    ''' </summary>
    Dim DT As New DataTable
    ''' <summary>
    ''' Category ID of the node last selected, Nothing until AfterSelect first runs. SELECT_Akun
    ''' filters by it, Simpan gives it to inserted rows and the log, and btnEditKategori passes it
    ''' on.
    ''' </summary>
    Dim CID As Object

    ''' <summary>
    ''' Rebuilds the tree and selects the category shown before (the first one at the start).
    ''' Account_Category calls it after a save or a delete.
    ''' </summary>
    Public Sub TREE_Category()
        ' Taken before the rebuild, because assigning TV.SelectedNode raises AfterSelect, which
        ' overwrites CID and reloads the grid.
        Dim Pilih As Object = CID
        Dim Cat As New DataTable
        Dim Akun As New DataTable
        DTCreate("SELECT ID,CategoryName FROM Akun_Category ORDER BY ID", Cat)
        DTCreate("SELECT CID,KodeAkun,NamaAkun FROM Akun_Daftar ORDER BY KodeAkun", Akun)
        TV.Nodes.Clear()
        For Each C As DataRow In Cat.Rows
            Dim Node As TreeNode = TV.Nodes.Add(C("ID") & " " & C("CategoryName"))
            Node.Tag = C("ID")
            ' Account nodes carry their category's ID in Tag too, so clicking an account shows the
            ' grid of its category.
            For Each A As DataRow In Akun.Select("CID='" & C("ID") & "'")
                Node.Nodes.Add(A("KodeAkun") & " " & A("NamaAkun")).Tag = C("ID")
            Next
            ' Both sides are turned into text, so an ID of 3 matches "3". With Pilih Nothing the
            ' first category is selected, and setting Pilih to its ID stops every later category
            ' from matching; if no category has the old ID, nothing is selected.
            If Pilih Is Nothing OrElse Pilih & "" = C("ID") & "" Then
                TV.SelectedNode = Node
                Pilih = C("ID")
            End If
        Next
    End Sub

    Sub SELECT_Akun()
        Dim cmd As New SqlCommand("SELECT KodeAkun,NamaAkun,GID,HID,Normal_Post,CF,MT,NR,LR,PM FROM Akun_Daftar WHERE CID=@CID ORDER BY KodeAkun", CONN.Open)
        cmd.Parameters.AddWithValue("@CID", CID)
        ' A fresh table per selection, so Simpan never sees rows or states of another category.
        DT = New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)
        CONN.Close()
        ' The grid holds copies of DT's rows, unbound, each row tagged with its own: under Mono a
        ' bound grid throws when a row is typed into its new row. Simpan writes them back.
        DG.Rows.Clear()
        DG.Columns.Clear()
        For Each C As DataColumn In DT.Columns
            Dim Kolom As DataGridViewColumn = New DataGridViewTextBoxColumn
            ' Boolean columns get check boxes, and ValueType makes each typed cell parse to the
            ' column's type.
            If C.DataType Is GetType(Boolean) Then Kolom = New DataGridViewCheckBoxColumn
            Kolom.Name = C.ColumnName
            Kolom.HeaderText = C.ColumnName
            Kolom.ValueType = C.DataType
            DG.Columns.Add(Kolom)
        Next
        For Each R As DataRow In DT.Rows
            ' Rows.Add returns the new row's index. Its Tag keeps the source DataRow, while rows
            ' typed in later have no Tag.
            DG.Rows(DG.Rows.Add(R.ItemArray)).Tag = R
        Next
    End Sub

    Function Flag(ByVal Value As Object) As Boolean
        ' DBNull counts as False, so the five flag columns are never written as null.
        Return Not IsDBNull(Value) AndAlso CBool(Value)
    End Function

    ''' <summary>New grid rows are inserted into the selected category with a zero opening balance.</summary>
    Sub Simpan()
        ' Commits the cell still being edited, else its text would be missed.
        DG.EndEdit()
        Dim Tetap As New List(Of DataRow)
        For Each G As DataGridViewRow In DG.Rows
            If G.IsNewRow Then Continue For
            ' A grid row without a source row becomes a new DT row in the Added state.
            Dim Baris As DataRow = If(G.Tag, DT.Rows.Add())
            Tetap.Add(Baris)
            For Each C As DataColumn In DT.Columns
                Dim Nilai As Object = If(G.Cells(C.ColumnName).Value, DBNull.Value)
                ' Assigning only changed values keeps untouched rows Unchanged, so they are not
                ' written; a NamaAkun still equal to its loaded text leaves the row alone.
                If Not Nilai.Equals(Baris(C)) Then Baris(C) = Nilai
            Next
        Next
        ' Select() with no filter returns only rows not yet deleted, the ones just added included.
        ' A row absent from the grid is marked Deleted and keeps its Original version.
        For Each R As DataRow In DT.Select()
            If Not Tetap.Contains(R) Then R.Delete()
        Next
        Dim cmd As New SqlCommand
        cmd.Connection = CONN.Open
        Try
            For Each R As DataRow In DT.Rows
                cmd.Parameters.Clear()
                If R.RowState = DataRowState.Deleted Then
                    ' Deleted rows only expose their Original values, hence the original KodeAkun.
                    cmd.CommandText = "DELETE FROM Akun_Daftar WHERE KodeAkun=@Lama"
                    cmd.Parameters.AddWithValue("@Lama", R("KodeAkun", DataRowVersion.Original))
                ElseIf R.RowState = DataRowState.Added Or R.RowState = DataRowState.Modified Then
                    For Each Col As String In New String() {"KodeAkun", "NamaAkun", "GID", "HID", "Normal_Post"}
                        cmd.Parameters.AddWithValue("@" & Col, R(Col))
                    Next
                    For Each Col As String In New String() {"CF", "MT", "NR", "LR", "PM"}
                        cmd.Parameters.AddWithValue("@" & Col, Flag(R(Col)))
                    Next
                    If R.RowState = DataRowState.Added Then
                        cmd.CommandText = "INSERT INTO Akun_Daftar (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM) " & _
                            "VALUES(@CID,@GID,@HID,@KodeAkun,@NamaAkun,@Normal_Post,0,@CF,@MT,@NR,@LR,@PM)"
                        cmd.Parameters.AddWithValue("@CID", CID)
                    Else
                        cmd.CommandText = "UPDATE Akun_Daftar SET GID=@GID,HID=@HID,KodeAkun=@KodeAkun,NamaAkun=@NamaAkun,Normal_Post=@Normal_Post," & _
                            "CF=@CF,MT=@MT,NR=@NR,LR=@LR,PM=@PM WHERE KodeAkun=@Lama"
                        ' The original code finds the row even when KodeAkun was changed in the
                        ' grid.
                        cmd.Parameters.AddWithValue("@Lama", R("KodeAkun", DataRowVersion.Original))
                    End If
                Else
                    Continue For
                End If
                cmd.ExecuteNonQuery()
            Next
            LOG("Edit", "Daftar Perkiraan", CID & "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            ' Statements executed before the failure stay in the database.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        ' Reselecting the category raises AfterSelect, which reloads DT and the grid, so the next
        ' save starts from Unchanged rows again.
        TREE_Category()
    End Sub

    Private Sub Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        TREE_Category()
    End Sub

    Private Sub TV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterSelect
        CID = e.Node.Tag
        SELECT_Akun()
    End Sub

    Private Sub btnKategori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKategori.Click
        With Account_Category
            .Status = "Add New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnEditKategori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditKategori.Click
        ' There is nothing to edit until a category has been selected.
        If CID Is Nothing Then Exit Sub
        With Account_Category
            .Status = "Edit"
            .ID = CID
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Simpan()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
