''' <summary>Cash/bank receipt (BKM), entered on Jurnal_Entry.</summary>
Public Class Transaksi_Kas_Masuk
    Inherits Jurnal_Entry

    Public Sub New()
        MyBase.New("BKM")
        Me.Name = "Transaksi_Kas_Masuk"
        Me.Text = "Kas/Bank Masuk (BKM)"
    End Sub
End Class
