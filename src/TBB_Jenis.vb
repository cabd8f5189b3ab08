''' <summary>
''' Term-savings products (TBB_Jenis): rate, term in months and minimum premium per product,
''' edited on Jenis_Produk. TBB_Tabel offers these products.
''' </summary>
Public Class TBB_Jenis
    Inherits Jenis_Produk

    Public Sub New()
        MyBase.New("TBB_Jenis", "Jenis Tabungan Berjangka")
        Me.Name = "TBB_Jenis"
        Me.Text = "Jenis Tabungan Berjangka"
    End Sub
End Class
