Public Class TBJ_Auto_Bunga_List

End Class
