Public Class PriceList

End Class
