''' <summary>
''' Report screen for the Tabungan Berjangka statement of one account. Reports_General reads txtNo_Rek, dtDari
''' and dtSampai from this form for "TBB Transaksi Per Nasabah". The screen is
''' Tabungan_Transaksi_Per_Nasabah's.
''' </summary>
Public Class TBB_Transaksi_Per_Nasabah
    Inherits Tabungan_Transaksi_Per_Nasabah

    Public Sub New()
        MyBase.New("TBB_Nasabah", "TBB Transaksi Per Nasabah")
        Me.Name = "TBB_Transaksi_Per_Nasabah"
        Me.Text = "Transaksi Tabungan Berjangka Per Nasabah"
    End Sub
End Class
