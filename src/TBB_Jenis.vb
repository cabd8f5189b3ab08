Public Class TBB_Jenis

End Class
