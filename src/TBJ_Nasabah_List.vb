Public Class TBJ_Nasabah_List

End Class
