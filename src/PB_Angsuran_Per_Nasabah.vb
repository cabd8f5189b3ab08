Public Class PB_Angsuran_Per_Nasabah

End Class
