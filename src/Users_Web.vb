''' <summary>
''' The users of the web and mobile side (table Users_Web) with their permission bits, edited in the
''' grid, then Simpan. The Password column starts empty; a password typed there is stored as its
''' MD5 hash, and an empty one leaves an existing user's password as it is. The cash account of the
''' chosen user is picked with Find_Account (StatusAkun "Users_Web", Account_ID "Kas").
''' </summary>
Public Class Users_Web
    ''' <summary>
    ''' btnKas sets this to "Kas" before Find_Account is shown.
    ''' </summary>
    Public Account_ID As String
    Dim dtUsers As DataTable
    ''' <summary>
    ''' These columns are loaded into the grid and written back in the same order by Simpan. Each
    ''' one is sent as a parameter named "@" plus the column. A name added here changes the SELECT,
    ''' the INSERT and the UPDATE together.
    ''' </summary>
    Dim Kolom() As String = {"User_ID", "Nama", "Kas_ID", "Aktif", "PB_Transaksi", "KRK_Transaksi", "TBB_Transaksi", "TBS_Transaksi",
                             "TBS_Register", "TBB_Register", "PB_Register", "Jurnal_Trx"}

    Private Sub Users_Web_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        LOAD_Users()
    End Sub

    Sub LOAD_Users()
        dtUsers = New DataTable
        DTCreate("SELECT " & String.Join(",", Kolom) & " FROM Users_Web ORDER BY User_ID", dtUsers)
        dtUsers.Columns.Add("Password", GetType(String))
        For Each Col As DataColumn In dtUsers.Columns
            ' Boolean columns get a default for rows added in the grid. Aktif defaults to True and
            ' every other bit to False, so a new row starts active with all permissions off.
            If Col.DataType Is GetType(Boolean) Then Col.DefaultValue = (Col.ColumnName = "Aktif")
        Next
        dtUsers.AcceptChanges()
        DG.DataSource = dtUsers
    End Sub

    Private Sub DG_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG.CurrentCellChanged
        ' The grid's new-row placeholder has no DataRow yet, so it is skipped. Setting txtKas_ID
        ' here fires txtKas_ID_TextChanged, which finds the cell already equal and writes nothing.
        If DG.CurrentRow Is Nothing OrElse DG.CurrentRow.IsNewRow Then Exit Sub
        txtKas_ID.Text = DG.CurrentRow.Cells("Kas_ID").Value & ""
    End Sub

    ''' <summary>The account Find_Account puts here goes to the chosen user.</summary>
    Private Sub txtKas_ID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKas_ID.TextChanged
        If DG.CurrentRow Is Nothing OrElse DG.CurrentRow.IsNewRow Then Exit Sub
        ' The comparison keeps an unchanged row from being written with its own value, which would
        ' mark it Modified and send it on Simpan.
        If DG.CurrentRow.Cells("Kas_ID").Value & "" <> txtKas_ID.Text Then DG.CurrentRow.Cells("Kas_ID").Value = txtKas_ID.Text
    End Sub

    Private Sub btnKas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKas.Click
        Account_ID = "Kas"
        StatusAkun = "Users_Web"
        With Find_Account
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Me.BindingContext(dtUsers).EndCurrentEdit()
        For Each Row As DataRow In dtUsers.Rows
            If Row.RowState = DataRowState.Unchanged Then Continue For
            Dim cmdUsers As New SqlCommand
            With cmdUsers
                .Connection = CONN.Open
                If Row.RowState = DataRowState.Deleted Then
                    .CommandText = "DELETE FROM Users_Web WHERE User_ID=@Lama"
                Else
                    Dim Isi As New List(Of String)(Kolom)
                    ' Password is added only when typed, so it comes last in the column list.
                    ' Without it, the UPDATE keeps the stored hash and an INSERT sends no
                    ' Password.
                    If Row("Password") & "" <> "" Then Isi.Add("Password")
                    For Each Nama As String In Isi
                        If Nama = "Password" Then
                            .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, Row("Password")))
                        Else
                            ' DBNull cells are sent as "" because a parameter value of Nothing
                            ' would not be sent.
                            .Parameters.AddWithValue("@" & Nama, If(IsDBNull(Row(Nama)), "", Row(Nama)))
                        End If
                    Next
                    If Row.RowState = DataRowState.Added Then
                        ' With a typed password, Isi holds the 12 Kolom names plus Password. That
                        ' gives INSERT INTO Users_Web (User_ID,...,Jurnal_Trx,Password)
                        ' VALUES(@User_ID,...,@Jurnal_Trx,@Password).
                        .CommandText = "INSERT INTO Users_Web (" & String.Join(",", Isi) & ") VALUES(@" & String.Join(",@", Isi) & ")"
                    Else
                        ' User_ID is among the columns set, and the row is matched by @Lama, the
                        ' loaded User_ID. This lets a user's ID be changed in the grid.
                        .CommandText = "UPDATE Users_Web SET " & String.Join(",", Isi.Select(Function(n) n & "=@" & n)) & " WHERE User_ID=@Lama"
                    End If
                End If
                If Row.RowState <> DataRowState.Added Then .Parameters.AddWithValue("@Lama", Row("User_ID", DataRowVersion.Original))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            End With
        Next
        CONN.Close()
        ' One log entry is written per Simpan, whether or not rows failed or changed.
        LOG("Edit", "User Web", "", 0, "")
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        LOAD_Users()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
