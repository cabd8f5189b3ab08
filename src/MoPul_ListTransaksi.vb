Public Class MoPul_ListTransaksi

End Class
