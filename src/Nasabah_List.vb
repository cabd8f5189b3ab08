Public Class Nasabah_List

End Class
