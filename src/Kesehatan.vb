''' <summary>
''' Data of the cooperative's soundness assessment for one year (table Kesehatan by Tahun), edited
''' on Data_Tahunan.
''' </summary>
Public Class Kesehatan
    Inherits Data_Tahunan

    Public Sub New()
        MyBase.New("Kesehatan", "Tahun")
        Me.Name = "Kesehatan"
        Me.Text = "Data Kesehatan Koperasi"
    End Sub
End Class
