Public Class Log_List

End Class
