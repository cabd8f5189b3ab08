''' <summary>
''' Data of the annual members' meeting for one book year (table RAT by TahunBuku), edited on
''' Data_Tahunan; every column fills the #Column# placeholder of the same name in
''' Report_Accounting's RAT document.
''' </summary>
Public Class RAT
    Inherits Data_Tahunan

    Public Sub New()
        MyBase.New("RAT", "TahunBuku")
        Me.Name = "RAT"
        Me.Text = "Data Rapat Anggota Tahunan"
    End Sub
End Class
