Public Class Anggota_Simpanan_List

End Class
