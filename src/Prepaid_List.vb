Public Class Prepaid_List

End Class
