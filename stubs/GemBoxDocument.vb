' Replacement for GemBox.Document (not served by any registry): the members SP calls, over
' DocumentFormat.OpenXml. SetLicense is accepted and ignored; Load reads a Word (OOXML) document
' whatever its file name says; Content.Replace replaces text in the body's paragraphs; Save writes
' the result as a .docx. The template file itself is never changed.
Namespace Global.GemBox.Document
    Public NotInheritable Class ComponentInfo
        Public Shared Sub SetLicense(ByVal serialKey As String)
        End Sub
    End Class

    Public Class ContentRange
        Private ReadOnly Body As DocumentFormat.OpenXml.Wordprocessing.Body

        Friend Sub New(ByVal body As DocumentFormat.OpenXml.Wordprocessing.Body)
            Me.Body = body
        End Sub

        ''' <summary>
        ''' Replaces every occurrence in each paragraph. Text split over several runs is joined into
        ''' the paragraph's first run, which then carries the whole paragraph text.
        ''' </summary>
        Public Sub Replace(ByVal searchText As String, ByVal replaceText As String)
            For Each p As DocumentFormat.OpenXml.Wordprocessing.Paragraph In Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Paragraph)().ToList
                Dim Texts = p.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Text)().ToList
                If Not String.Concat(Texts.Select(Function(t) t.Text)).Contains(searchText) Then Continue For
                For Each t In Texts
                    If t.Text.Contains(searchText) Then t.Text = t.Text.Replace(searchText, replaceText & "")
                Next
                Dim Joined As String = String.Concat(Texts.Select(Function(t) t.Text))
                If Joined.Contains(searchText) Then
                    For Each t In Texts
                        t.Text = ""
                    Next
                    Texts(0).Text = Joined.Replace(searchText, replaceText & "")
                End If
                For Each t In Texts
                    t.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve
                Next
            Next
        End Sub
    End Class

    Public Class DocumentModel
        Private ReadOnly Stream As New MemoryStream
        Private ReadOnly Word As DocumentFormat.OpenXml.Packaging.WordprocessingDocument
        Public ReadOnly Property Content As ContentRange

        Private Sub New(ByVal path As String)
            Dim Bytes As Byte() = File.ReadAllBytes(path)
            Stream.Write(Bytes, 0, Bytes.Length)
            Word = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Stream, True)
            Content = New ContentRange(Word.MainDocumentPart.Document.Body)
        End Sub

        Public Shared Function Load(ByVal path As String) As DocumentModel
            Return New DocumentModel(path)
        End Function

        Public Sub Save(ByVal path As String)
            Word.MainDocumentPart.Document.Save()
            Word.Save()
            Using Copy As DocumentFormat.OpenXml.Packaging.WordprocessingDocument = Word.Clone(path)
            End Using
        End Sub
    End Class
End Namespace
