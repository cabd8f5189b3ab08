Public Class Conected_Account

End Class
