' Drops three database views in turn, each inside its own Try so that one failure does not stop
' the rest. Error messages are appended to the log file named by FileName, except those that
' contain "already". An outer Try discards anything thrown outside those blocks.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class DB_Upgrade
    Inherits System.Windows.Forms.Form

    Public Sub DROP_VIEW()
        Try
            ' A single command is reused, and its Connection and CommandText are reassigned before
            ' each statement runs.
            Dim cmdAlter As New SqlCommand
            With cmdAlter
                Try
                    .Connection = CONN.Open
                    .CommandText = "DROP VIEW [dbo].[TBS_Transaksi_Bulanan]"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' Messages containing "already" are skipped. Any other message goes to
                    ' FileName on a new line, prefixed with "  -".
                    If ex.Message.ToString.Contains("already") = True Then
                    Else
                        File.AppendAllText(FileName, String.Format("{0}{1}", Environment.NewLine, "  -" + ex.Message))
                    End If
                End Try
                ' This block runs even if the first drop failed, and so does the next.
                Try
                    .Connection = CONN.Open
                    .CommandText = "DROP VIEW [dbo].[Saldo_PI]"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    If ex.Message.ToString.Contains("already") = True Then
                    Else
                        File.AppendAllText(FileName, String.Format("{0}{1}", Environment.NewLine, "  -" + ex.Message))
                    End If
                End Try
                Try
                    .Connection = CONN.Open
                    .CommandText = "DROP VIEW [dbo].[Anggota_Jasa_Tahunan_Q]"
                    .ExecuteNonQuery()
                Catch ex As Exception
                    If ex.Message.ToString.Contains("already") = True Then
                    Else
                        File.AppendAllText(FileName, String.Format("{0}{1}", Environment.NewLine, "  -" + ex.Message))
                    End If
                End Try
            End With
        Catch ex As Exception

        End Try
    End Sub
End Class
