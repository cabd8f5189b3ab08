' Edits one row of the Akun_Category table through a dialog, either adding a new category or
' changing an existing one. Before the form loads, callers set Status to "Add New" or "Edit", and
' for edit they also set ID. On load the form either proposes the next free ID or reads the chosen
' row into the text boxes. Save and delete record their outcome in writeFailed, and only on
' success do the click handlers refresh Account's category tree, clear the fields and close.
Imports System.Data.SqlClient
Imports System.Reflection

Public Class Account_Category
    Public Status As String
    Dim cmdCategory As SqlCommand
    Dim writeFailed As Boolean
    Public ID As Integer
    Public Sub GET_ID()
        ' MAX returns DBNull when the table is empty, so the first ID becomes 1; otherwise, for
        ' example, a highest ID of 4 yields 5, which is shown in txtID.
        Dim cmd As New SqlCommand("SELECT MAX([ID]) AS MaxID FROM Akun_Category", CONN.Open)
        Dim tempID As Object = cmd.ExecuteScalar()
        Dim intID As Integer
        If tempID Is DBNull.Value Then
            intID = 1
        Else
            intID = tempID + 1
        End If
        txtID.Text = intID
        CONN.Close()
    End Sub
    Public Sub INS_Category()
        cmdCategory = New SqlCommand
        With cmdCategory
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID", txtID.Text)
            .Parameters.AddWithValue("@Name", txtCategoryName.Text)
            ' The button caption doubles as the mode flag: it stays "Save" for a new row, and the
            ' load handler sets it to "Update" in edit mode.
            If btnSave.Text = "Save" Then
                .CommandText = "Insert Into Akun_Category (ID,CategoryName) VALUES(@ID,@Name)"
            Else
                ' Because SET and WHERE use the same @ID, an update can change only the name,
                ' never the key.
                .CommandText = "UPDATE Akun_Category SET ID=@ID,CategoryName=@Name Where ID=@ID"
            End If
            ' Cleared before every attempt so that an earlier failure cannot stop a later
            ' successful save from closing the form.
            writeFailed = False
            Try
                .ExecuteNonQuery()
                LOG("Edit/Insert", "Account Category", txtID.Text, 0, txtCategoryName.Text)
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                writeFailed = True
                ' Leaving here skips the success message, and btnSave_Click reads writeFailed to
                ' keep the form open.
                Exit Sub
            End Try
        End With
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub
    Public Sub CLEAR_TEXT()
        txtCategoryName.Text = ""
        txtID.Text = ""
    End Sub
    Public Sub CLEAR_Binding()
        txtID.DataBindings.Clear()
        txtCategoryName.DataBindings.Clear()
    End Sub
    Public Sub Bind_Text()
        cmdCategory = New SqlCommand
        With cmdCategory
            .Connection = CONN.Open
            .CommandText = "Select (ID),(CategoryName) From Akun_Category Where ID=@ID"
            ' Uses the public ID field set by the caller, not txtID, because txtID is still empty
            ' when the row is being loaded.
            .Parameters.AddWithValue("@ID", ID)
            Reader = cmdCategory.ExecuteReader
            Try
                ' A matching ID gives at most one row; if there is no match, both text boxes keep
                ' their previous contents.
                While Reader.Read
                    txtID.Text = Reader.GetValue(0)
                    txtCategoryName.Text = Reader.GetValue(1)
                End While
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
            CONN.Close()
        End With
    End Sub
    Public Sub DELETE_Category()
        cmdCategory = New SqlCommand
        With cmdCategory
            .Connection = CONN.Open
            .CommandText = "Delete FROM Akun_Category Where ID=@ID"
            .Parameters.AddWithValue("@ID", txtID.Text)
            ' Reset for the same reason as in INS_Category, since btnDelete_Click checks it
            ' afterwards.
            writeFailed = False
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
                writeFailed = True
                Exit Sub
            End Try
        End With
        MsgBox("Data Terhapus.", MsgBoxStyle.Information)
    End Sub
    Private Sub Account_Category_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
        ' In "Add New" mode the ID is generated here and cannot be chosen by the user.
        If Status = "Add New" Then
            GET_ID()
            Me.txtCategoryName.Select()
            ' An ID with two or more digits, such as 10, shows a message and closes the form, so
            ' only single-digit IDs can be added.
            If txtID.TextLength > 1 Then
                MsgBox("Tidak Bisa Dilanjutkan. Jumlah Maksimal Yang Bisa Ditambah Pada Level Ini Adalah 9.", MsgBoxStyle.Information)
                Me.Close()
            End If
            ' Save stays off until the TextChanged handler sees a non-empty name; Delete stays off
            ' because the row does not exist yet.
            btnSave.Enabled = False
            btnDelete.Enabled = False
        End If
        If Status = "Edit" Then
            ' Bindings are removed first so they cannot overwrite the text that Bind_Text assigns.
            CLEAR_Binding()
            Bind_Text()
            Me.txtCategoryName.Select()
            btnSave.Text = "Update"
            btnSave.Enabled = True
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        INS_Category()
        If writeFailed Then Exit Sub
        ' The tree is refreshed only after a successful write, so it reflects the stored data.
        Account.TREE_Category()
        CLEAR_TEXT()
        Me.Close()
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Msg = MsgBox("Yakin Akan Menghapus Kategori " & txtID.Text & "  " & txtCategoryName.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            DELETE_Category()
            If writeFailed Then Exit Sub
            Account.TREE_Category()
            CLEAR_TEXT()
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CLEAR_TEXT()
        Me.Close()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub txtCategoryName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCategoryName.KeyDown
        ' Pressing Enter only moves focus to Save; it does not click it, and an empty name is
        ' ignored.
        If e.KeyCode = Keys.Enter And txtCategoryName.Text <> "" Then btnSave.Focus()
    End Sub
    Private Sub txtCategoryName_TextChanged(sender As Object, e As EventArgs) Handles txtCategoryName.TextChanged
        ' Keeps Save disabled for a blank name, which also blocks saving a category without a
        ' name.
        If txtCategoryName.Text = "" Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub
End Class
