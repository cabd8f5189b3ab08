' Stand-in for Crystal Reports (a report renderer that can't be had here): the members SP calls.
' A ReportDocument records the report file it was given (no .rpt is read), each parameter's values
' and the record selection formula. CrystalReportViewer shows that as text; PrintToPrinter writes the
' same text to standard output after a line "printed: <report file>".

Namespace Global.CrystalDecisions.Shared
    Public Enum ConnectionInfoType
        CRQE = 4
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
        Public Property Type As ConnectionInfoType
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class
End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class ParameterFieldDefinition
        Public ReadOnly Property Name As String
        Public ReadOnly Property CurrentValues As New CrystalDecisions.Shared.ParameterValues

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub ApplyCurrentValues(ByVal values As CrystalDecisions.Shared.ParameterValues)
            If values IsNot CurrentValues Then
                CurrentValues.Clear()
                CurrentValues.AddRange(values)
            End If
        End Sub
    End Class

    ''' <summary>The report's parameters; a name asked for the first time is added.</summary>
    Public Class ParameterFieldDefinitions
        Inherits List(Of ParameterFieldDefinition)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterFieldDefinition
            Get
                Dim Field As ParameterFieldDefinition = Find(Function(f) f.Name = name)
                If Field Is Nothing Then
                    Field = New ParameterFieldDefinition(name)
                    Add(Field)
                End If
                Return Field
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    Public Class Table
        Public ReadOnly Property LogOnInfo As New CrystalDecisions.Shared.TableLogOnInfo

        Public Sub ApplyLogOnInfo(ByVal info As CrystalDecisions.Shared.TableLogOnInfo)
            LogOnInfo.ConnectionInfo = info.ConnectionInfo
        End Sub
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation As CrystalDecisions.Shared.PaperOrientation
    End Class

    Public Class ReportDocument
        Public ReadOnly Property FileName As String = ""
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property Database As New Database
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public Property DatabaseUser As String

        ''' <summary>Records the report file; a report has one table whose logon CrDBLogin sets.</summary>
        Public Sub Load(ByVal filename As String)
            _FileName = filename
            Database.Tables.Clear()
            Database.Tables.Add(New Table)
        End Sub

        Public Sub Close()
            _FileName = ""
            RecordSelectionFormula = ""
            DataDefinition.ParameterFields.Clear()
            Database.Tables.Clear()
        End Sub

        ''' <summary>
        ''' This stub does nothing here, whereas Crystal Reports' Refresh discards the report's
        ''' saved data and reads it again from the database.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>
        ''' This stub keeps only the user name and ignores the password. Crystal Reports applies
        ''' both as the logon of the report's tables.
        ''' </summary>
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
            DatabaseUser = user
        End Sub

        ''' <summary>The report as text: its file, each parameter with its values, the selection formula.</summary>
        Public Function Describe() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Report: " & FileName)
            For Each Field As ParameterFieldDefinition In DataDefinition.ParameterFields
                Dim Values As New List(Of String)
                For Each v As CrystalDecisions.Shared.ParameterDiscreteValue In Field.CurrentValues
                    Values.Add(Convert.ToString(v.Value))
                Next
                sb.AppendLine(Field.Name & " = " & String.Join(", ", Values))
            Next
            sb.AppendLine("Selection: " & RecordSelectionFormula)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' This stub ignores the copies, collation and page range and writes one text copy to
        ''' standard output. Crystal Reports sends the requested pages and copies to a printer.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Console.WriteLine("printed: " & FileName)
            Console.Write(Describe())
        End Sub
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    ''' <summary>Shows the report that ReportSource holds as text.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.TextBox

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String
        Public Property ShowRefreshButton As Boolean
        Private _ReportSource As Object

        Public Sub New()
            Multiline = True
            Me.ReadOnly = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
        End Sub

        Public Property ReportSource As Object
            Get
                Return _ReportSource
            End Get
            Set(value As Object)
                _ReportSource = value
                Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Text = If(Report Is Nothing, "", Report.Describe())
            End Set
        End Property

        ''' <summary>
        ''' The body is empty in this stub, whereas the Crystal Reports viewer changes its display
        ''' zoom.
        ''' </summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
        End Sub
    End Class
End Namespace
