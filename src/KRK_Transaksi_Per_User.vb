''' <summary>
''' Prints the overdraft transactions posted by the user in txtUserID between dtDari and dtSampai
''' as "KRK Transaksi Per User"; the report also names the user from txtUsername. The screen is
''' Kredit_Per_User's.
''' </summary>
Public Class KRK_Transaksi_Per_User
    Inherits Kredit_Per_User

    Public Sub New()
        MyBase.New("KRK Transaksi Per User")
        Me.Name = "KRK_Transaksi_Per_User"
        Me.Text = "Transaksi Rekening Koran Per User"
    End Sub
End Class
