''' <summary>
''' The main form of the application. A user whose User ID and password match a row of Users is
''' taken to MDI_Parent (to Menu_Utama in "Basic" mode). Login then only hides, because the program
''' ends when its last form closes; Logout on MDI_Parent shows it again.
''' </summary>
Public Class Login

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim cmdLogin As New SqlCommand
        Dim Found As Boolean
        With cmdLogin
            .Connection = CONN.Open
            .CommandText = "SELECT User_ID, Username, Level FROM Users WHERE User_ID=@User_ID AND Password=@Password"
            .Parameters.AddWithValue("@User_ID", txtUser.Text)
            .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, txtPassword.Text))
        End With
        Try
            Reader = cmdLogin.ExecuteReader
            If Reader.Read Then
                Found = True
                User_ID = Reader("User_ID").ToString
                Username = Reader("Username").ToString
                Level = Reader("Level").ToString
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        If Found = False Then
            MsgBox("User ID Atau Password Salah.", MsgBoxStyle.Critical)
            txtPassword.Text = ""
            txtUser.Select()
            Exit Sub
        End If

        UserLevel = Level
        Mode = My.Settings.Mode
        Me.Hide()
        ' MDI_Parent_Load runs the rest of the start-up, so the main window is shown in every mode;
        ' in "Basic" mode it is hidden again behind the launcher, as its Switch Mode button does.
        MDI_Parent.Show()
        MDI_Parent.Hak_Akses()
        If Mode = "Basic" Then
            MDI_Parent.btnSwitch.Visible = True
            MDI_Parent.Hide()
            Menu_Utama.Show()
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
