Public Class KRK_Transaksi_List

End Class
