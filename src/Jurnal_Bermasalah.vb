Public Class Jurnal_Bermasalah

End Class
