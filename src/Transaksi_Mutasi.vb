''' <summary>Transfer between cash and bank accounts (MUT), entered on Jurnal_Entry.</summary>
Public Class Transaksi_Mutasi
    Inherits Jurnal_Entry

    Public Sub New()
        MyBase.New("MUT")
        Me.Name = "Transaksi_Mutasi"
        Me.Text = "Mutasi Kas/Bank (MUT)"
    End Sub
End Class
