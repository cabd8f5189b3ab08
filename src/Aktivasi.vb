''' <summary>
''' Takes an activation code and sends it to the licence check. The check (stubs/Licence.vb) stands in
''' for the maker's licence server and always refuses, so Status_Aktivasi keeps its value.
''' </summary>
Public Class Aktivasi

    Private Sub Aktivasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStatus.Text = "Status : " & Status_Aktivasi
    End Sub

    Private Sub btnAktivasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAktivasi.Click
        MsgBox(Licence.Check(txtKode.Text), MsgBoxStyle.Critical)
        txtKode.Select()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

End Class
