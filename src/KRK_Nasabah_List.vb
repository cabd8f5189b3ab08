Public Class KRK_Nasabah_List

End Class
