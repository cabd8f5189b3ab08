' Replacement for GemBox.Document (not served by any registry): the members SP calls, over
' DocumentFormat.OpenXml. Filled in by the reports work; this is its called surface.
Namespace Global.GemBox.Document
    Public NotInheritable Class ComponentInfo
        Public Shared Sub SetLicense(ByVal serialKey As String)
        End Sub
    End Class

    Public Class ContentRange
        Public Sub Replace(ByVal searchText As String, ByVal replaceText As String)
        End Sub
    End Class

    Public Class DocumentModel
        Public ReadOnly Property Content As New ContentRange

        Public Shared Function Load(ByVal path As String) As DocumentModel
            Return New DocumentModel
        End Function

        Public Sub Save(ByVal path As String)
        End Sub
    End Class
End Namespace
