Public Class TBS_Transaksi_List

End Class
