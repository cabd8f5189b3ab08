Public Class TBB_Tabel

End Class
