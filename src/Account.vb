Public Class Account

End Class
