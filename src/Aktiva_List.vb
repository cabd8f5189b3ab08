Public Class Aktiva_List

End Class
