Public Class Users_Web

End Class
