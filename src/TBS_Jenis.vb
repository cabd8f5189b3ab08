Public Class TBS_Jenis

End Class
