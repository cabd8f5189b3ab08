Public Class TBJ_Transaksi_List

End Class
