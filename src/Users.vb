''' <summary>
''' The users who may log in, edited in the grid: add, change or delete rows, then Save. The
''' Password column starts empty; a password typed there is stored as its MD5 hash, and an empty
''' one leaves an existing user's password as it is.
''' </summary>
Public Class Users

    ''' <summary>
    ''' Holds the Users rows plus a Password column the SELECT does not fill. It is replaced on
    ''' every load.
    ''' </summary>
    Private dtUsers As DataTable

    Private Sub Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LOAD_Users()
    End Sub

    Public Sub LOAD_Users()
        dtUsers = New DataTable
        DTCreate("SELECT User_ID, Username, Level FROM Users ORDER BY User_ID", dtUsers)
        dtUsers.Columns.Add("Password", GetType(String))
        ' Without this, adding the column would not be what marks rows. With it, every loaded row
        ' is Unchanged, so Save only sends rows the user added, edited or deleted.
        dtUsers.AcceptChanges()
        DG.DataSource = dtUsers
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' EndEdit commits a cell still being edited to the grid. EndCurrentEdit then pushes it
        ' into the DataRow; without them the last edit would not yet show in RowState.
        DG.EndEdit()
        Me.BindingContext(dtUsers).EndCurrentEdit()
        For Each Row As DataRow In dtUsers.Rows
            If Row.RowState = DataRowState.Unchanged Then Continue For
            Dim cmdUsers As New SqlCommand
            With cmdUsers
                .Connection = CONN.Open
                If Row.RowState = DataRowState.Deleted Then
                    .CommandText = "DELETE FROM Users WHERE User_ID=@Lama"
                ElseIf Row.RowState = DataRowState.Added Then
                    .CommandText = "INSERT INTO Users (User_ID,Username,Password,Level) VALUES(@User_ID,@Username,@Password,@Level)"
                ElseIf Row("Password") & "" = "" Then
                    .CommandText = "UPDATE Users SET User_ID=@User_ID,Username=@Username,Level=@Level WHERE User_ID=@Lama"
                Else
                    .CommandText = "UPDATE Users SET User_ID=@User_ID,Username=@Username,Password=@Password,Level=@Level WHERE User_ID=@Lama"
                End If
                ' @Lama is the User_ID as loaded, so a row whose User_ID was changed in the grid
                ' is still found. A deleted row's current values cannot be read, which is why only
                ' the Original version is used here and the block below is skipped for deletes.
                If Row.RowState <> DataRowState.Added Then .Parameters.AddWithValue("@Lama", Row("User_ID", DataRowVersion.Original))
                If Row.RowState <> DataRowState.Deleted Then
                    .Parameters.AddWithValue("@User_ID", Row("User_ID") & "")
                    .Parameters.AddWithValue("@Username", Row("Username") & "")
                    .Parameters.AddWithValue("@Level", Row("Level") & "")
                    If .CommandText.Contains("@Password") Then .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, Row("Password") & ""))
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
        ' The reload empties the typed passwords and leaves every row Unchanged again.
        LOAD_Users()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

End Class
