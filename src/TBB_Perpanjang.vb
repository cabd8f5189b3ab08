Public Class TBB_Perpanjang

End Class
