Public Class TBB_Transaksi_Per_User

End Class
