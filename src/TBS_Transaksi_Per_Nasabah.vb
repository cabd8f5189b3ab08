''' <summary>
''' Report screen for the Tabungan statement of one account. Reports_General reads txtNo_Rek, dtDari
''' and dtSampai from this form for "TBS Transaksi Per Nasabah". The screen is
''' Tabungan_Transaksi_Per_Nasabah's.
''' </summary>
Public Class TBS_Transaksi_Per_Nasabah
    Inherits Tabungan_Transaksi_Per_Nasabah

    Public Sub New()
        MyBase.New("TBS_Nasabah", "TBS Transaksi Per Nasabah")
        Me.Name = "TBS_Transaksi_Per_Nasabah"
        Me.Text = "Transaksi Tabungan Per Nasabah"
    End Sub
End Class
