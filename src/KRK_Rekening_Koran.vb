Public Class KRK_Rekening_Koran

End Class
