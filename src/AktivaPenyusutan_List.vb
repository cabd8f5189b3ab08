Public Class AktivaPenyusutan_List

End Class
