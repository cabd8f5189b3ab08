''' <summary>
''' The database connection settings in My.Settings, which CONN builds its connection string from;
''' the next CONN.Open uses the saved values.
''' </summary>
Public Class Server

    ''' <summary>Set by the caller before Show: "Setting" when opened from the menu.</summary>
    Public Status As String

    Private Sub Server_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServer.Text = My.Settings.Server
        txtDBName.Text = My.Settings.DBName
        cboAuthentication.SelectedItem = My.Settings.Authentication
        txtUserID.Text = My.Settings.UserID
        txtPassword.Text = My.Settings.Password
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        My.Settings.Server = txtServer.Text
        My.Settings.DBName = txtDBName.Text
        My.Settings.Authentication = cboAuthentication.Text
        My.Settings.UserID = txtUserID.Text
        My.Settings.Password = txtPassword.Text
        My.Settings.Save()
        MsgBox("Setting Server Tersimpan.", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub

End Class
