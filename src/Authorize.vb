''' <summary>
''' Supervisor approval of a transaction above its limit. The caller sets Source, Transaksi, Nasabah
''' and Nominal and shows this form without waiting. A user whose level holds the Editing right in
''' Hak_Akses approves with his password: the caller's Autorizhed becomes True and its btnSimpan is
''' clicked again, which then saves.
''' </summary>
Public Class Authorize
    ''' <summary>"KRK", "PB", "TBJ", "TBS" or "TBS_Kolektif": the form that asked.</summary>
    Public Source As String
    Public Transaksi As String
    Public Nasabah As String
    Public Nominal As String

    Private Sub Authorize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        txtTransaksi.Text = Transaksi
        txtNasabah.Text = Nasabah
        txtNominal.Text = Nominal
        txtUser.Select()
    End Sub

    ''' <summary>
    ''' True when the user exists with this password and his level may approve (Hak_Akses.Editing).
    ''' </summary>
    Function CEK_User() As Boolean
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT Users.User_ID FROM Users INNER JOIN Hak_Akses ON Hak_Akses.Level=Users.Level " & _
                "WHERE Users.User_ID=@User_ID AND Users.Password=@Password AND Hak_Akses.Editing=1"
            .Parameters.AddWithValue("@User_ID", txtUser.Text)
            .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, txtPassword.Text))
        End With
        Try
            Reader = CMD.ExecuteReader
            CEK_User = Reader.Read
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            CEK_User = False
        End Try
        CONN.Close()
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If CEK_User() = False Then
            MsgBox("User ID atau Password Salah, atau User Tidak Berhak Memberi Otorisasi.", MsgBoxStyle.Critical)
            txtPassword.Text = ""
            txtPassword.Select()
            Exit Sub
        End If
        Me.Close()
        ' The caller's save is re-entered only after this form is closed, so its messages come
        ' after the approval.
        Select Case Source
            Case "KRK"
                KRK_Transaksi.Autorizhed = True
                KRK_Transaksi.btnSimpan.PerformClick()
            Case "PB"
                PB_Nasabah.Autorizhed = True
                PB_Nasabah.btnSimpan.PerformClick()
            Case "TBJ"
                TBJ_Transaksi.Autorizhed = True
                TBJ_Transaksi.btnSimpan.PerformClick()
            Case "TBS"
                TBS_Transaksi.Autorizhed = True
                TBS_Transaksi.btnSimpan.PerformClick()
            Case "TBS_Kolektif"
                TBS_Transaksi_Kolektif.Autorizhed = True
                TBS_Transaksi_Kolektif.btnSimpan.PerformClick()
        End Select
    End Sub

    Private Sub txtUser_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUser.KeyDown
        If e.KeyCode = Keys.Enter Then txtPassword.Select()
    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then btnOK.PerformClick()
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
