''' <summary>The prepaid price list (MoPulPriceList) that MoPul's top-up prices by; MoPul's Muat Harga reloads it.</summary>
Public Class PriceList
    Private Sub PriceList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim dt As New DataTable
        DTCreate("SELECT Kode, Nama, Tipe, HPP, Harga FROM MoPulPriceList ORDER BY Tipe, Kode", dt)
        DG.DataSource = dt
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
