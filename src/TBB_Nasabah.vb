Public Class TBB_Nasabah

End Class
