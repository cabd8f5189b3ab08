''' <summary>
''' Economic-promotion data for one year (table PE by Tahun, which Report_Accounting checks before
''' printing "Promosi Ekonomi"), edited on Data_Tahunan.
''' </summary>
Public Class Promosi_Ekonomi
    Inherits Data_Tahunan

    Public Sub New()
        MyBase.New("PE", "Tahun")
        Me.Name = "Promosi_Ekonomi"
        Me.Text = "Data Promosi Ekonomi"
    End Sub
End Class
