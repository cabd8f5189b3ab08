Public Class Anggota_List

End Class
