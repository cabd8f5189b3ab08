Public Class KRK_Transaksi_Per_User

End Class
