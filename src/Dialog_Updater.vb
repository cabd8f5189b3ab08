Public Class Dialog_Updater

End Class
