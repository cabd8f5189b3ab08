''' <summary>Start-up: login, access rights, users, password change, activation and the backup.</summary>
Public Class StartupTests
    Inherits TestBase

    ''' <summary>
    ''' Clears User_ID before the attempt, so after a refused login it stays Nothing; the form is
    ''' then filled in and OK pressed on the UI thread.
    ''' </summary>
    Private Sub LogIn(ByVal User As String, ByVal Password As String)
        User_ID = Nothing
        UI(Sub()
               With Forms.Login
                   .Show()
                   .txtUser.Text = User
                   .txtPassword.Text = Password
                   .OK.PerformClick()
               End With
           End Sub)
    End Sub

    ''' <summary>
    ''' The value the Users table is expected to hold for a password is the program's own GetMd5Hash
    ''' over a new MD5 instance, so the tests compare stored hashes and not plain text.
    ''' </summary>
    Private Function Hash(ByVal Password As String) As String
        Return GetMd5Hash(System.Security.Cryptography.MD5.Create, Password)
    End Function

    <Fact>
    Public Sub Administrator_Reaches_Main_Window()
        LogIn("admin", "admin")
        Assert.Equal("Administrator", Username)
        Assert.Equal("Administrator", UserLevel)
        UI(Sub()
               Assert.False(Forms.Login.Visible)
               Assert.True(Forms.MDI_Parent.Visible)
               Assert.Equal("Administrator", Forms.MDI_Parent.FooterUserName.Text)
               Assert.Equal(Naper, Forms.MDI_Parent.FooterLicence.Text)
               Assert.True(Forms.MDI_Parent.mnuUser.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub Wrong_Password_Stays_On_Login()
        LogIn("admin", "salah")
        ' A refused login leaves User_ID as LogIn cleared it, and the UI module's answerer records
        ' the message box text.
        Assert.Null(User_ID)
        Assert.Contains("User ID Atau Password Salah.", Messages)
        UI(Sub() Assert.True(Forms.Login.Visible))
    End Sub

    <Fact>
    Public Sub Access_Rights_Disable_A_Menu()
        UI(Sub()
               With Forms.Hak_AksesFrm
                   .Show()
                   ' The Users right on the first grid row is unticked and saved before LogIn
                   ' runs; after the login, mnuUser must be off while mnuHakAkses stays on.
                   .DG.Rows(0).Cells("Users").Value = False
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        LogIn("admin", "admin")
        UI(Sub()
               Assert.False(Forms.MDI_Parent.mnuUser.Enabled)
               Assert.True(Forms.MDI_Parent.mnuHakAkses.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub New_User_Can_Log_In()
        UI(Sub()
               With Forms.Users
                   .Show()
                   ' The row is added straight to the grid's bound DataTable as user ID, name,
                   ' level and password; saving must store the MD5 hash of rahasia, which the next
                   ' assertion reads back.
                   CType(.DG.DataSource, DataTable).Rows.Add("kasir", "Kasir Satu", "Administrator", "rahasia")
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Assert.Equal(Hash("rahasia"), Table("SELECT Password FROM Users WHERE User_ID='kasir'").Rows(0)(0))
        LogIn("kasir", "rahasia")
        Assert.Equal("Kasir Satu", Username)
        Assert.Equal("Administrator", Level)
    End Sub

    <Fact>
    Public Sub Editing_A_User_Keeps_An_Unchanged_Password()
        UI(Sub()
               With Forms.Users
                   .Show()
                   ' Only the name on the first row, the admin user, changes; the password cell
                   ' keeps what was loaded, and the stored password must still equal the hash of
                   ' admin.
                   CType(.DG.DataSource, DataTable).Rows(0)("Username") = "Admin Baru"
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Dim Row As DataRow = Table("SELECT Username, Password FROM Users WHERE User_ID='admin'").Rows(0)
        Assert.Equal("Admin Baru", Row("Username"))
        Assert.Equal(Hash("admin"), Row("Password"))
    End Sub

    <Fact>
    Public Sub Password_Change_Needs_The_Current_Password()
        ' The wrong current password goes first, and after it the stored hash must still be that
        ' of admin; only the second, correct attempt may store the hash of baru.
        For Each Current As String In {"salah", "admin"}
            UI(Sub()
                   With Forms.UbahPassword
                       .Show()
                       .txtPasswordLama.Text = Current
                       .txtPasswordBaru.Text = "baru"
                       .txtKonfirmasi.Text = "baru"
                       .btnSimpan.PerformClick()
                   End With
               End Sub)
            If Current = "salah" Then Assert.Equal(Hash("admin"), Table("SELECT Password FROM Users WHERE User_ID='admin'").Rows(0)(0))
        Next
        Assert.Contains("Password Lama Salah.", Messages)
        Assert.Equal(Hash("baru"), Table("SELECT Password FROM Users WHERE User_ID='admin'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Activation_Is_Always_Refused()
        UI(Sub()
               With Forms.Aktivasi
                   .Show()
                   ' Whatever code is typed, the status must stay Uji Coba, and the menu clicked
                   ' next must be refused with the message checked below.
                   .txtKode.Text = "1234-5678-9ABC"
                   .btnAktivasi.PerformClick()
               End With
               Forms.MDI_Parent.mnuPerusahaan.PerformClick()
           End Sub)
        Assert.Equal("Uji Coba", Status_Aktivasi)
        Assert.Contains("Menu Ini Tidak Bisa Diakses Pada Masa Uji Coba. Mohon Lakukan Aktivasi Untuk Mengakses Menu Ini", Messages)
    End Sub

    <Fact>
    Public Sub Backup_File_Appears()
        ' The statement MDI_Parent_FormClosing runs on Yes; the handler itself ends the process.
        Dim BackupFile As String = Path.Combine(Folder, "KSP.Bak")
        ' The backup statement runs directly through Exec instead of closing MDI_Parent, and the
        ' test checks only that the file is written into this test's folder.
        Exec("BACKUP Database [" & Settings.DBName & "] TO DISK='" & BackupFile & "' WITH FORMAT")
        Assert.True(File.Exists(BackupFile))
    End Sub

    <Fact>
    Public Sub Cancel_On_Close_Keeps_The_Old_Backup()
        ' An old backup file is planted first; with Cancel as the answer, the closing handler runs
        ' without ending the process, and the file must still exist afterwards.
        Settings.Backup = Path.Combine(Folder, "KSP.Bak")
        File.WriteAllText(Settings.Backup, "lama")
        Answer(MsgBoxResult.Cancel)
        UI(Sub() Handle(Forms.MDI_Parent, "MDI_Parent_FormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False)))
        Assert.True(File.Exists(Settings.Backup))
    End Sub
End Class
