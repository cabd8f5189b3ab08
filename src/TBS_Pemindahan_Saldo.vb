Public Class TBS_Pemindahan_Saldo

End Class
