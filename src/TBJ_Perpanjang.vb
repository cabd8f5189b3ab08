Public Class TBJ_Perpanjang

End Class
