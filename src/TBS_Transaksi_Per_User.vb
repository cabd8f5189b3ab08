Public Class TBS_Transaksi_Per_User

End Class
