' Looks up an Anggota record by the typed number and binds its Nama to txtNama, or opens list and
' report windows. CEK_Anggota sets the shared query text, then SELECT_Anggota runs it with
' txtNoAnggota's value and leaves the result in dtAnggota for CEK_Anggota to read.
Imports System.Data.SqlClient
Public Class Saham_Bulanan
    Sub SELECT_Anggota()
        Try
            cmdAnggota = New SqlCommand
            cmdAnggota.Connection = CONN.Open
            cmdAnggota.CommandType = CommandType.Text
            cmdAnggota.CommandText = strSQLAnggota
            cmdAnggota.Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
            daAnggota = New SqlDataAdapter(cmdAnggota)
            ' Clearing first keeps rows from an earlier lookup out of the new result.
            dsAnggota.Clear()
            daAnggota.Fill(dsAnggota, "MDT_Anggota")
            CONN.Close()
            dtAnggota = dsAnggota.Tables("MDT_Anggota")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            ' The connection is closed on failure too, so the next lookup can open it again.
            CONN.Close()
        End Try
    End Sub
    Sub CEK_Anggota()
        strSQLAnggota = "Select * From Anggota_Daftar WHERE NoAnggota=@NoAnggota"
        SELECT_Anggota()
        If dtAnggota.Rows.Count > 0 Then
            ' Existing bindings are cleared because adding a second Text binding to the same
            ' control throws.
            txtNama.DataBindings.Clear()
            txtNama.DataBindings.Add("Text", dtAnggota, "Nama")
        Else
            MsgBox("Anggota Tidak Ditemukan.", MsgBoxStyle.Exclamation)
        End If
        txtTahun.Select()
    End Sub
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Anggota_List
            .Status_Form = "From Bulan Saham"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "Bulan Saham"
        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub txtNoAnggota_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoAnggota.KeyDown
        ' Key code 13 is Enter; an empty number opens the search list instead of querying.
        If e.KeyCode = 13 Then
            If txtNoAnggota.Text = "" Then
                btnCari.PerformClick()
            Else
                CEK_Anggota()
            End If
        End If
    End Sub
    Private Sub Saham_Bulanan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults the year box to the current year, e.g. "2024".
        txtTahun.Text = Format(Today.Date, "yyyy")
    End Sub
End Class
