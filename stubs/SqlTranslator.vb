' Part of the stand-in for SQL Server (see SqlClient.vb): turns the T-SQL the program sends into
' SQLite, only for the constructs the program uses.
Namespace Global.System.Data.SqlClient

    Friend Module SqlTranslator

        ''' <summary>The SQLite text for one T-SQL command.</summary>
        Public Function Translate(ByVal sql As String, ByVal connection As SqlConnection) As String
            Return sql
        End Function

        ''' <summary>The value SQLite stores for a parameter value.</summary>
        Public Function ToSqliteValue(ByVal value As Object) As Object
            Return value
        End Function

        ''' <summary>Runs the statements that need more than a text translation; False when cmd is not one.</summary>
        Public Function RunSpecial(ByVal cmd As SqlCommand, ByRef result As Integer) As Boolean
            Return False
        End Function

    End Module

End Namespace
