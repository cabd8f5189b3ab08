''' <summary>
''' Prints the transactions of the overdraft account in txtNo_Rek between dtDari and dtSampai,
''' with the balance at dtSampai (Last_Saldo), as "KRK Transaksi Per Nasabah". The screen is
''' KRK_Laporan_Rekening's.
''' </summary>
Public Class KRK_Transaksi_Per_Nasabah
    Inherits KRK_Laporan_Rekening

    Public Sub New()
        MyBase.New("KRK Transaksi Per Nasabah")
        Me.Name = "KRK_Transaksi_Per_Nasabah"
        Me.Text = "Transaksi Rekening Koran Per Nasabah"
    End Sub
End Class
