Public Class TBJ_Perubahan_Bunga

End Class
