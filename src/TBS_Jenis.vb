''' <summary>
''' Savings products (TBS_Jenis): rate, minimum balance, minimum balance for interest and monthly
''' fee per product, edited on Jenis_Produk. TBS_Nasabah offers these products.
''' </summary>
Public Class TBS_Jenis
    Inherits Jenis_Produk

    Public Sub New()
        MyBase.New("TBS_Jenis", "Jenis Tabungan")
        Me.Name = "TBS_Jenis"
        Me.Text = "Jenis Tabungan"
    End Sub
End Class
