''' <summary>Changes the password of the user who is logged in (User_ID).</summary>
Public Class UbahPassword

    ''' <summary>
    ''' Checks the old password by counting Users rows that match User_ID and the hash of the typed
    ''' text. It then compares the two new entries and overwrites the stored hash. Each failing step
    ''' closes the connection, shows a message, selects the field to retype and leaves before any
    ''' update.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Dim cmdPassword As New SqlCommand
        With cmdPassword
            .Connection = CONN.Open
            .CommandText = "SELECT COUNT(*) FROM Users WHERE User_ID=@User_ID AND Password=@Password"
            .Parameters.AddWithValue("@User_ID", User_ID & "")
            .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, txtPasswordLama.Text))
            ' ExecuteScalar returns the COUNT. A count of 0 means the hash of the typed old
            ' password differs from the stored one, or that User_ID has no row.
            If .ExecuteScalar = 0 Then
                CONN.Close()
                MsgBox("Password Lama Salah.", MsgBoxStyle.Critical)
                txtPasswordLama.Select()
                Exit Sub
            End If
        End With
        ' The connection is still open from the lookup above, so it is closed before leaving.
        If txtPasswordBaru.Text <> txtKonfirmasi.Text Then
            CONN.Close()
            MsgBox("Konfirmasi Password Tidak Sama Dengan Password Baru.", MsgBoxStyle.Critical)
            txtKonfirmasi.Select()
            Exit Sub
        End If
        With cmdPassword
            ' The same command is reused, so the lookup's parameters are cleared before the update
            ' adds its own.
            .Parameters.Clear()
            .CommandText = "UPDATE Users SET Password=@Password WHERE User_ID=@User_ID"
            ' The new password is hashed the same way the old one is checked above. If both new
            ' fields are empty they are equal, and the empty text is hashed like any other.
            .Parameters.AddWithValue("@Password", GetMd5Hash(System.Security.Cryptography.MD5.Create, txtPasswordBaru.Text))
            .Parameters.AddWithValue("@User_ID", User_ID & "")
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
                Exit Sub
            End Try
        End With
        CONN.Close()
        MsgBox("Password Telah Diubah.", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub

End Class
