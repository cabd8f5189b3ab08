Public Class Postpaid_List

End Class
