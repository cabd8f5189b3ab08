Public Class TBS_Baru

End Class
