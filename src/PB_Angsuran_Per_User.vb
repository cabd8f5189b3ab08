Public Class PB_Angsuran_Per_User

End Class
