''' <summary>Cash/bank payment (BKK), entered on Jurnal_Entry.</summary>
Public Class Transaksi_Kas_Keluar
    Inherits Jurnal_Entry

    Public Sub New()
        MyBase.New("BKK")
        Me.Name = "Transaksi_Kas_Keluar"
        Me.Text = "Kas/Bank Keluar (BKK)"
    End Sub
End Class
