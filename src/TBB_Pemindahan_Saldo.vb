Public Class TBB_Pemindahan_Saldo

End Class
