Public Class PB_Nasabah_List

End Class
