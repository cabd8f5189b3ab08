Public Class TBB_Transaksi_List

End Class
