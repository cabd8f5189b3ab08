Public Class TBB_Nasabah_List

End Class
