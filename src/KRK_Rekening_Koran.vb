''' <summary>
''' Prints the account statement of the overdraft account in txtNo_Rek between dtDari and dtSampai,
''' with the balance at dtSampai (Last_Saldo), as "KRK Rekening Koran". The screen is
''' KRK_Laporan_Rekening's.
''' </summary>
Public Class KRK_Rekening_Koran
    Inherits KRK_Laporan_Rekening

    Public Sub New()
        MyBase.New("KRK Rekening Koran")
        Me.Name = "KRK_Rekening_Koran"
        Me.Text = "Cetak Rekening Koran"
    End Sub
End Class
