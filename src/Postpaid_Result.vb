Public Class Postpaid_Result

End Class
