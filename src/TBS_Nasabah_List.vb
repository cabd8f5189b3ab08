Public Class TBS_Nasabah_List

End Class
