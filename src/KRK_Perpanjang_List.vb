Public Class KRK_Perpanjang_List

End Class
