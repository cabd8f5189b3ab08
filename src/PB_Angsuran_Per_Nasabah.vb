''' <summary>
''' Prints the instalments of the loan account in txtNo_Rek ("PB Angsuran Per Nasabah").
''' </summary>
Public Class PB_Angsuran_Per_Nasabah
    Private Sub PB_Angsuran_Per_Nasabah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "PB Angsuran Per Nasabah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
