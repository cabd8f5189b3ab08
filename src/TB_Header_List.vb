Public Class TB_Header_List

End Class
