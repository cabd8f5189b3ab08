''' <summary>
''' The customer look-up behind CEK_Nasabah of Administrasi_Kredit and TBB_Nasabah.
''' </summary>
Module Nasabah_Cek
    ''' <summary>
    ''' Looks up customer No_ID in TBLNasabah. On a match its name goes into Nama and the result is
    ''' True; otherwise the not-found message is shown, Nama keeps what it held and the result is
    ''' False. A query error is shown under the callers' routine name, CEK_Nasabah.
    ''' </summary>
    Function CEK_Nama_Nasabah(ByVal No_ID As String, ByVal Nama As TextBox) As Boolean
        CEK_Nama_Nasabah = False
        Dim CMD As New SqlCommand("SELECT Nama_Nasabah FROM TBLNasabah WHERE No_ID=@No_ID", CONN.Open)
        CMD.Parameters.AddWithValue("@No_ID", No_ID)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                Nama.Text = Reader.GetValue(0) & ""
                CEK_Nama_Nasabah = True
            Else
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox("CEK_Nasabah " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Function
End Module
