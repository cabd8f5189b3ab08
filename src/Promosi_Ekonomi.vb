Public Class Promosi_Ekonomi

End Class
