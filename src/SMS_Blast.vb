Public Class SMS_Blast

End Class
