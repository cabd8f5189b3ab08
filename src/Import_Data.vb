Public Class Import_Data

End Class
