' Loads the first four columns of the System table into the fields Naper, BH, Alamat and Telpon,
' and sets each to "-" if the query throws.
Imports System.Data.SqlClient
Partial Public Class Reports_General
    Inherits Form

    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Unit),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            ' Each row overwrites the previous values, so the last row's values are kept. If there
            ' are no rows, the fields keep whatever they held before.
            Do While Reader.Read
                Naper = Reader.GetValue(0)
                BH = Reader.GetValue(1)
                Alamat = Reader.GetValue(2)
                Telpon = Reader.GetValue(3)
            Loop
        Catch ex As Exception
            Naper = "-"
            BH = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
End Class
