''' <summary>
''' Report screen for savings transactions per collector. Source picks the report: the
''' collective counter ("Transaksi Tabungan Kolektif") prints the rows the collector entered, the
''' menu ("Transaksi Tabungan Per Kolektor") the rows of the collector's customers. Reports_General
''' reads dtDari, dtSampai and txtKolektor from this form. The screen is
''' Tabungan_Transaksi_Per_Kolektor's; dtDari starts today.
''' </summary>
Public Class TBS_Transaksi_Per_Kolektor
    Inherits Tabungan_Transaksi_Per_Kolektor

    Public Source As String

    Public Sub New()
        MyBase.New(False)
        Me.Name = "TBS_Transaksi_Per_Kolektor"
        Me.Text = "Transaksi Tabungan Per Kolektor"
    End Sub

    Protected Overrides Function Laporan() As String
        If Source = "Transaksi Tabungan Kolektif" Then
            Return "TBS Transaksi Kolektif"
        Else
            Return "TBS Transaksi Per Kolektor"
        End If
    End Function
End Class
