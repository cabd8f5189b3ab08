Public Class Update_Downloader

End Class
