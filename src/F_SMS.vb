Public Class F_SMS

End Class
