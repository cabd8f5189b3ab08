Public Class KRK_Pemindahan_Saldo

End Class
