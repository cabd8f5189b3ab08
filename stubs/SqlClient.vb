' Stand-in for Microsoft SQL Server and System.Data.SqlClient: SQL Server can't run on this machine.
' The called members of SqlConnection, SqlCommand, SqlParameterCollection, SqlParameter,
' SqlDataReader and SqlDataAdapter hand on to SQLite through Mono.Data.Sqlite. The database named by
' "Initial Catalog" is kept as a file (a relative name lies beside SP.exe); a missing file is created
' by running db/SP.sql. The T-SQL that SQLite lacks is translated by SqlTranslator, only as far as the
' program uses it.

Namespace Global.System.Data.SqlClient

    ''' <summary>
    ''' SqlConnection owns the SQLite connection and lists the readers left open on it.
    ''' SqlCommand.Build turns each command into a SQLite command, which SqlDataReader,
    ''' ExecuteScalar and SqlDataAdapter.Fill then run. A statement that changes the schema first
    ''' closes the listed readers. Each Mono.Data.Sqlite.SqliteException surfaces as SqlException.
    ''' </summary>
    Public Class SqlConnection
        Implements IDisposable

        Private _ConnectionString As String
        Friend Inner As Mono.Data.Sqlite.SqliteConnection
        ''' <summary>Readers the program left open on this connection (it often does).</summary>
        Friend ReadOnly OpenReaders As New List(Of SqlDataReader)

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>The database file named by Initial Catalog, beside SP.exe when relative.</summary>
        Public ReadOnly Property DatabaseFile As String
            Get
                Dim Name As String = ""
                For Each Part As String In _ConnectionString.Split(";"c)
                    Dim kv() As String = Part.Split(New Char() {"="c}, 2)
                    If kv.Length = 2 AndAlso kv(0).Trim.ToLowerInvariant = "initial catalog" Then Name = kv(1).Trim
                Next
                If Name = "" Then Name = "SP.db"
                Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Name))
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public ReadOnly Property Database As String
            Get
                Return Path.GetFileNameWithoutExtension(DatabaseFile)
            End Get
        End Property

        Public Sub Open()
            ' Opening a connection that is already open just returns here, unlike SqlClient, which
            ' throws an InvalidOperationException.
            If State = ConnectionState.Open Then Return
            Dim DbFile As String = DatabaseFile
            Dim IsNew As Boolean = Not File.Exists(DbFile) OrElse New FileInfo(DbFile).Length = 0
            Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DbFile & ";Version=3;")
            Try
                Inner.Open()
                If IsNew Then CreateDatabase()
            Catch ex As Mono.Data.Sqlite.SqliteException
                Close()
                If IsNew Then Try : File.Delete(DbFile) : Catch : End Try
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
        End Sub

        ''' <summary>Closes the readers left open, so that a statement that changes the schema can run.</summary>
        Friend Sub CloseReaders()
            For Each r As SqlDataReader In OpenReaders.ToArray
                r.Close()
            Next
        End Sub

        ''' <summary>Runs db/SP.sql, found beside SP.exe, on a database file that did not exist.</summary>
        Private Sub CreateDatabase()
            Dim Script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db", "SP.sql")
            Using cmd As Mono.Data.Sqlite.SqliteCommand = Inner.CreateCommand()
                cmd.CommandText = File.ReadAllText(Script)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Function BeginTransaction() As SqlTransaction
            ' On a closed connection Inner is Nothing, so this fails with a
            ' NullReferenceException, where SqlClient throws an InvalidOperationException.
            Return New SqlTransaction With {.Inner = Inner.BeginTransaction(), .Connection = Me}
        End Function

        Public Sub Close()
            CloseReaders()
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>A local transaction; SQLite runs every command of the connection inside it.</summary>
    Public Class SqlTransaction
        Friend Inner As Mono.Data.Sqlite.SqliteTransaction
        Public Property Connection As SqlConnection

        Public Sub Commit()
            Inner.Commit()
            Connection = Nothing
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
            Connection = Nothing
        End Sub
    End Class

    Public Class SqlParameter
        Public Property ParameterName As String
        Public Property Value As Object
        Public Property SqlDbType As SqlDbType

        Public Sub New()
        End Sub

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub
    End Class

    Public Class SqlParameterCollection
        Inherits List(Of SqlParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlParameter
            Dim p As New SqlParameter(parameterName, value)
            MyBase.Add(p)
            Return p
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal dbType As SqlDbType) As SqlParameter
            Dim p As New SqlParameter(parameterName, Nothing)
            p.SqlDbType = dbType
            MyBase.Add(p)
            Return p
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal parameterName As String) As SqlParameter
            Get
                ' A name that is not in the collection gives Nothing in this stub, unlike
                ' SqlClient, which throws an IndexOutOfRangeException.
                Return Find(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class SqlCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As SqlConnection
        ''' <summary>
        ''' CommandType is never read, so StoredProcedure still runs CommandText as a plain
        ''' statement, unlike SqlClient, which calls the named procedure.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        ''' <summary>
        ''' CommandTimeout is ignored: a command is never cut off, unlike SqlClient, which throws
        ''' once the timeout passes.
        ''' </summary>
        Public Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Transaction is never checked or passed on, unlike SqlClient, which throws when a
        ''' command's connection has a pending local transaction that the command does not carry.
        ''' </summary>
        Public Property Transaction As SqlTransaction
        Public ReadOnly Property Parameters As New SqlParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As SqlConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>The SQLite command that runs this one, with the text translated and the values bound.</summary>
        Friend Function Build() As Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized or is closed.")
            End If
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = Connection.Inner.CreateCommand()
            cmd.CommandText = SqlTranslator.Translate(CommandText, Connection)
            ' SQLite refuses to change a table's schema while a reader on it is pending.
            If Text.RegularExpressions.Regex.IsMatch(cmd.CommandText, "^\s*(DROP|ALTER|CREATE)\s", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Connection.CloseReaders()
            Dim Seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each p As SqlParameter In Parameters
                If p.Value Is Nothing Then
                    Throw New SqlException("The parameterized query expects the parameter '" & p.ParameterName & "', which was not supplied.")
                End If
                Dim Name As String = p.ParameterName
                If Not (Name.StartsWith("@") OrElse Name.StartsWith(":") OrElse Name.StartsWith("$")) Then Name = "@" & Name
                ' A second parameter with the same name, ignoring case, is skipped silently,
                ' unlike SQL Server, which rejects the batch for declaring the variable twice.
                If Seen.Add(Name) Then cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter(Name, SqlTranslator.ToSqliteValue(p.Value)))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Dim Special As Integer
                If SqlTranslator.RunSpecial(Me, Special) Then Return Special
                Using cmd As Mono.Data.Sqlite.SqliteCommand = Build()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
        End Function

        ''' <summary>The first column of the first row: Nothing when there is no row, DBNull.Value for NULL.</summary>
        Public Function ExecuteScalar() As Object
            Try
                Using cmd As Mono.Data.Sqlite.SqliteCommand = Build()
                    Using r As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                        If Not r.Read() Then Return Nothing
                        Return SqlDataReader.SafeValue(r, 0)
                    End Using
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
        End Function

        Public Function ExecuteReader() As SqlDataReader
            Try
                Return New SqlDataReader(Build(), Connection)
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A forward-only reader over the rows of one SQLite command.</summary>
    Public Class SqlDataReader
        Inherits System.Data.Common.DbDataReader

        Private ReadOnly Command As Mono.Data.Sqlite.SqliteCommand
        Private ReadOnly Inner As Mono.Data.Sqlite.SqliteDataReader
        Private ReadOnly Connection As SqlConnection
        Private ReadOnly _HasRows As Boolean
        Private _Closed As Boolean

        Friend Sub New(ByVal cmd As Mono.Data.Sqlite.SqliteCommand, ByVal connection As SqlConnection)
            Command = cmd
            Inner = cmd.ExecuteReader()
            _HasRows = Inner.HasRows
            Me.Connection = connection
            ' Any number of readers may be pending on one connection, unlike SqlClient without
            ' MARS, which refuses a second open reader.
            connection.OpenReaders.Add(Me)
        End Sub

        ''' <summary>Next row; past the last row the SQLite statement is finished at once, so it holds no lock.</summary>
        Public Overrides Function Read() As Boolean
            If Inner.IsClosed Then
                If _Closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
                Return False
            End If
            Dim Found As Boolean
            Try
                Found = Inner.Read()
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
            If Not Found Then Finish()
            Return Found
        End Function

        Private Sub Finish()
            If Not Inner.IsClosed Then Inner.Close()
            Command.Dispose()
            Connection.OpenReaders.Remove(Me)
        End Sub

        Public Overrides Sub Close()
            _Closed = True
            Finish()
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(Inner.GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return SafeValue(Inner, ordinal)
        End Function

        ''' <summary>The value of a column; DBNull when stored text does not convert to the declared type.</summary>
        Friend Shared Function SafeValue(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal ordinal As Integer) As Object
            Try
                Dim Value As Object = r.GetValue(ordinal)
                Dim d As Date
                If TypeOf Value Is String Then
                    ' A computed column (MAX(Tgl_Trx), a view's COALESCE...) has no declared type: its
                    ' stored date text comes back as the Date SQL Server would give.
                    Dim Declared As String = r.GetDataTypeName(ordinal)
                    If (String.IsNullOrEmpty(Declared) AndAlso IsoText.IsMatch(CStr(Value))) OrElse IsSmallDateTime(r, ordinal) Then
                        If Date.TryParse(CStr(Value), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
                    End If
                End If
                Return Value
            Catch ex As FormatException
                Return DBNull.Value
            Catch ex As InvalidCastException
                Return DBNull.Value
            End Try
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(Inner.GetValue(ordinal))
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _Closed
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return Inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return Inner.RecordsAffected
            End Get
        End Property

        Public Overrides Function NextResult() As Boolean
            Return Inner.NextResult()
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return Inner.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return Inner.GetOrdinal(name)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            If IsSmallDateTime(Inner, ordinal) Then Return GetType(Date)
            Return Inner.GetFieldType(ordinal)
        End Function

        Private Shared ReadOnly IsoText As New Text.RegularExpressions.Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2})?$")

        ''' <summary>Mono.Data.Sqlite maps no type to smalldatetime (it reads it as text): the stand-in reads it as a Date.</summary>
        Friend Shared Function IsSmallDateTime(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal ordinal As Integer) As Boolean
            Dim Name As String = r.GetDataTypeName(ordinal)
            Return Name IsNot Nothing AndAlso Name.StartsWith("smalldatetime", StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return Inner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return Inner.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return Inner.GetValues(values)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return Inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return Inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return Inner.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New System.Data.Common.DbEnumerator(Me)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return Inner.GetSchemaTable()
        End Function
    End Class

    Public Class SqlDataAdapter
        Public Property SelectCommand As SqlCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlConnection)
            SelectCommand = New SqlCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>Appends the rows to the named table of the set (made when missing), as SqlDataAdapter.Fill does.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim Table As DataTable = dataSet.Tables(srcTable)
            If Table Is Nothing Then Table = dataSet.Tables.Add(srcTable)
            Return Fill(Table)
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        ''' <summary>
        ''' Appends the rows to the table. A new column takes the declared type of its source; a computed
        ''' column (SQLite gives it no declared type) takes the type of its values over all rows, Decimal
        ''' when whole and fractional numbers mix, so that no value is cut to the first row's type.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Try
                ' Build throws when the connection is closed, unlike SqlDataAdapter.Fill, which
                ' opens a closed connection itself and closes it afterwards.
                Using cmd As Mono.Data.Sqlite.SqliteCommand = SelectCommand.Build()
                    Using r As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                        Dim n As Integer = r.FieldCount
                        Dim Rows As New List(Of Object())
                        While r.Read()
                            Dim Values(n - 1) As Object
                            For i As Integer = 0 To n - 1
                                Values(i) = SqlDataReader.SafeValue(r, i)
                            Next
                            Rows.Add(Values)
                        End While
                        Dim Columns(n - 1) As DataColumn
                        For i As Integer = 0 To n - 1
                            Dim Name As String = r.GetName(i)
                            If Name = "" Then Name = "Column" & (i + 1)
                            Dim Col As DataColumn = If(dataTable.Columns.Contains(Name), dataTable.Columns(Name), Nothing)
                            If Col Is Nothing OrElse Array.IndexOf(Columns, Col) >= 0 Then
                                Dim Unique As String = Name
                                Dim k As Integer = 0
                                While dataTable.Columns.Contains(Unique) AndAlso (Col Is Nothing OrElse Array.IndexOf(Columns, dataTable.Columns(Unique)) >= 0)
                                    k += 1 : Unique = Name & k
                                End While
                                Col = If(dataTable.Columns.Contains(Unique), dataTable.Columns(Unique), dataTable.Columns.Add(Unique, ColumnType(r, i, Rows)))
                            End If
                            Columns(i) = Col
                        Next
                        dataTable.BeginLoadData()
                        For Each Values As Object() In Rows
                            Dim Row As DataRow = dataTable.NewRow()
                            For i As Integer = 0 To n - 1
                                Row(Columns(i)) = Values(i)
                            Next
                            dataTable.Rows.Add(Row)
                            Row.AcceptChanges()
                        Next
                        dataTable.EndLoadData()
                        Return Rows.Count
                    End Using
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlException(SqlException.MessageOf(ex))
            End Try
        End Function

        Private Shared Function ColumnType(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal i As Integer, ByVal Rows As List(Of Object())) As Type
            Dim Found As Type = Nothing
            For Each Values As Object() In Rows
                Dim v As Object = Values(i)
                If v Is DBNull.Value Then Continue For
                Dim t As Type = v.GetType
                If Found Is Nothing OrElse Found Is t Then
                    Found = t
                ElseIf (Found Is GetType(Long) OrElse Found Is GetType(Double) OrElse Found Is GetType(Decimal)) AndAlso
                       (t Is GetType(Long) OrElse t Is GetType(Double) OrElse t Is GetType(Decimal)) Then
                    Found = GetType(Decimal)
                Else
                    Return GetType(Object)
                End If
            Next
            If Found IsNot Nothing Then Return Found
            If SqlDataReader.IsSmallDateTime(r, i) Then Return GetType(Date)
            Dim Declared As Type = r.GetFieldType(i)
            Return If(Declared Is Nothing, GetType(String), Declared)
        End Function
    End Class

    Public Class SqlException
        Inherits System.Data.Common.DbException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>SQL Server's error number where the program tests it: 3701 for a DROP of a view that does not exist.</summary>
        Public ReadOnly Property Number As Integer
            Get
                ' Every other error gives 0, unlike SQL Server, which sets the number of each
                ' error.
                Return If(Message.StartsWith("no such view"), 3701, 0)
            End Get
        End Property

        ''' <summary>SQLite's message without its "SQLite error" first line.</summary>
        Friend Shared Function MessageOf(ByVal ex As Exception) As String
            Dim Lines() As String = ex.Message.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If Lines.Length > 1 AndAlso Lines(0).Trim = "SQLite error" Then Return String.Join(" ", Lines, 1, Lines.Length - 1)
            Return ex.Message
        End Function
    End Class

End Namespace
