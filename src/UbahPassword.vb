Public Class UbahPassword

End Class
