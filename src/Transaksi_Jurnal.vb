''' <summary>General (non-cash) journal (JUM), entered on Jurnal_Entry.</summary>
Public Class Transaksi_Jurnal
    Inherits Jurnal_Entry

    Public Sub New()
        MyBase.New("JUM")
        Me.Name = "Transaksi_Jurnal"
        Me.Text = "Jurnal Umum (JUM)"
    End Sub
End Class
