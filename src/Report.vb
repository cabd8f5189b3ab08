Public Class Report

End Class
