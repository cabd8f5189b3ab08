Public Class Users

End Class
