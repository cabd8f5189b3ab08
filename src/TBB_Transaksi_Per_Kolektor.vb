''' <summary>
''' Report screen for the term-savings transactions of one collector's customers. Reports_General
''' reads dtDari, dtSampai and txtKolektor from this form for "TBB Transaksi Per Kolektor". The screen
''' is Tabungan_Transaksi_Per_Kolektor's; dtDari starts at the first day of the month.
''' </summary>
Public Class TBB_Transaksi_Per_Kolektor
    Inherits Tabungan_Transaksi_Per_Kolektor

    Public Sub New()
        MyBase.New(True)
        Me.Name = "TBB_Transaksi_Per_Kolektor"
        Me.Text = "Transaksi Tabungan Berjangka Per Kolektor"
    End Sub

    Protected Overrides Function Laporan() As String
        Return "TBB Transaksi Per Kolektor"
    End Function
End Class
