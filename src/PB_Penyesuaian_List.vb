Public Class PB_Penyesuaian_List

End Class
