Public Class DB_Maintenance

End Class
