' Part of the stand-in for SQL Server (see SqlClient.vb): turns the T-SQL the program sends into
' SQLite, only for the constructs the program uses:
'   [dbo]./dbo. and N'' prefixes, ISNULL(, TOP n, SELECT ... INTO, + beside a string literal,
'   IF COL_LENGTH(...) IS NULL <stmt>, IF OBJECT_ID(...) IS NULL <stmt>, IF [NOT] EXISTS (...) [BEGIN] ... [END] [ELSE ...],
'   ALTER TABLE ... ALTER COLUMN (types are advisory in SQLite: checked and accepted),
'   ALTER TABLE ... ADD CONSTRAINT ... PRIMARY KEY (answers "already" like SQL Server when the table has one),
'   ALTER TABLE T ADD [col] ... (SQLite's ADD COLUMN), INFORMATION_SCHEMA.COLUMNS,
'   BACKUP DATABASE ... TO DISK='path' (copies the database to path),
'   a column named Limit (quoted: SQLite reads a bare LIMIT as its keyword; T-SQL has no LIMIT clause).
' Dates: Date values and date text (in parameters and in quoted literals), which SQL Server converts to
' datetime, are stored and compared as ISO text: 'yyyy-MM-dd' for midnight, 'yyyy-MM-dd HH:mm:ss'
' otherwise (a date sorts before any time of that day, as in SQL Server).
' Anything else passes through unchanged, and SQLite's own error reaches the program.
Namespace Global.System.Data.SqlClient

    Friend Module SqlTranslator

        Private Const Opt As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline

        Private ReadOnly NumericDate As New Text.RegularExpressions.Regex(
            "^(\d{4}[-/]\d{1,2}[-/]\d{1,2}|\d{1,2}[-/]\d{1,2}[-/]\d{4})([ T]\d{1,2}[:.]\d{2}([:.]\d{2}([.,]\d+)?)?( ?[AaPp]\.?[Mm]\.?)?)?$")
        Private ReadOnly WordDate As New Text.RegularExpressions.Regex(
            "^(\p{L}+,? )?(\d{1,2} \p{L}+\.?|\p{L}+\.? \d{1,2},?) \d{4}$")

        Private ReadOnly InformationSchemaColumns As String =
            "(SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, " &
            "lower(trim(CASE WHEN instr(p.type,'(')>0 THEN substr(p.type,1,instr(p.type,'(')-1) ELSE p.type END)) AS DATA_TYPE, " &
            "p.cid+1 AS ORDINAL_POSITION, CASE WHEN p.""notnull"" THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, p.dflt_value AS COLUMN_DEFAULT " &
            "FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table')"

        ''' <summary>The ISO text a date is stored and compared as.</summary>
        Public Function IsoDate(ByVal d As Date) As String
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>True when the text is a date as the program writes one (CStr of a Date, DateTimePicker.Text, ISO text).</summary>
        Public Function TryDateText(ByVal s As String, ByRef d As Date) As Boolean
            If s Is Nothing Then Return False
            Dim t As String = s.Trim
            If t.Length < 8 OrElse t.Length > 40 Then Return False
            If Not (NumericDate.IsMatch(t) OrElse WordDate.IsMatch(t)) Then Return False
            If t.Length >= 10 AndAlso Char.IsDigit(t(0)) AndAlso t(4) = "-"c Then
                If Date.TryParse(t, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            End If
            If Date.TryParse(t, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return True
            If Date.TryParse(t, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            ' Day first, as a "dd/MM/yyyy" picker writes it whatever the culture.
            Return Date.TryParseExact(t, DayFirst, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        Private ReadOnly DayFirst() As String = {"d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy H.mm.ss", "d-M-yyyy", "d-M-yyyy H:mm:ss"}

        ''' <summary>The value SQLite stores for a parameter value.</summary>
        Public Function ToSqliteValue(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is Date Then Return IsoDate(CDate(value))
            If TypeOf value Is DateTimeOffset Then Return IsoDate(CType(value, DateTimeOffset).DateTime)
            If TypeOf value Is String Then
                Dim d As Date
                If TryDateText(CStr(value), d) Then Return IsoDate(d)
                Return value
            End If
            If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
            If TypeOf value Is [Enum] Then Return Convert.ToInt64(value)
            If TypeOf value Is Decimal Then Return Convert.ToDouble(value)
            If TypeOf value Is Char Then Return value.ToString
            If TypeOf value Is Byte() OrElse TypeOf value Is Double OrElse TypeOf value Is Single OrElse
               TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Byte Then Return value
            If TypeOf value Is IConvertible Then
                Try
                    Return Convert.ToInt64(value)
                Catch ex As Exception
                End Try
            End If
            Return value.ToString
        End Function

        ''' <summary>Splits SQL text into code and quoted string literals (odd indexes are literals, with their quotes).</summary>
        Private Function Split(ByVal sql As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    parts.Add(sb.ToString) : sb.Clear()
                    Dim lit As New StringBuilder("'")
                    i += 1
                    While i < sql.Length
                        If sql(i) = "'"c Then
                            If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                                lit.Append("''") : i += 2 : Continue While
                            End If
                            Exit While
                        End If
                        lit.Append(sql(i)) : i += 1
                    End While
                    lit.Append("'")
                    parts.Add(lit.ToString)
                    i += 1
                ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                    ' A line comment stays with the code it is in.
                    Dim e As Integer = sql.IndexOf(ControlChars.Lf, i)
                    If e < 0 Then e = sql.Length
                    sb.Append(sql, i, e - i) : i = e
                Else
                    sb.Append(c) : i += 1
                End If
            End While
            parts.Add(sb.ToString)
            Return parts
        End Function

        ''' <summary>The SQLite text for one T-SQL command.</summary>
        Public Function Translate(ByVal sql As String, ByVal connection As SqlConnection) As String
            If sql Is Nothing Then Return sql
            Dim parts As List(Of String) = Split(sql)
            For i As Integer = 0 To parts.Count - 1 Step 2
                Dim code As String = parts(i)
                code = Text.RegularExpressions.Regex.Replace(code, "(\[dbo\]|\bdbo)\s*\.\s*", "", Opt)
                code = Text.RegularExpressions.Regex.Replace(code, "\bISNULL\s*\(", "IFNULL(", Opt)
                code = Text.RegularExpressions.Regex.Replace(code, "\bINFORMATION_SCHEMA\s*\.\s*\[?COLUMNS\]?", InformationSchemaColumns, Opt)
                ' Limit is a column: T-SQL has no LIMIT clause (TOP n becomes one below, after this).
                code = Text.RegularExpressions.Regex.Replace(code, "(?<![\w@#$\[""])Limit(?![\w\]""])", "[Limit]", Opt)
                ' N'...' is a Unicode literal: SQLite text is Unicode already.
                If i + 1 < parts.Count Then code = Text.RegularExpressions.Regex.Replace(code, "(?<![\w@#$\]])N$", "")
                ' + beside a string literal joins strings.
                If i + 1 < parts.Count Then code = Text.RegularExpressions.Regex.Replace(code, "\+(\s*)$", "||$1")
                If i > 0 Then code = Text.RegularExpressions.Regex.Replace(code, "^(\s*)\+", "$1||")
                parts(i) = code
            Next
            For i As Integer = 1 To parts.Count - 1 Step 2
                Dim d As Date
                Dim inner As String = parts(i).Substring(1, parts(i).Length - 2)
                If TryDateText(inner, d) Then parts(i) = "'" & IsoDate(d) & "'"
            Next
            Dim result As String = String.Concat(parts)
            ' TOP n: SQLite's LIMIT at the end of the statement (TOP 100 PERCENT of a view means all rows).
            Dim top As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(result, "^(\s*SELECT\s+(DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?(\s+PERCENT)?\s", Opt)
            If Not top.Success Then top = Text.RegularExpressions.Regex.Match(result, "^(\s*CREATE\s+VIEW\s+\S+\s+AS\s+SELECT\s+(DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?(\s+PERCENT)?\s", Opt)
            If top.Success Then
                Dim rest As String = result.Substring(top.Length).TrimEnd(" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, ";"c)
                result = top.Groups(1).Value & rest
                If Not top.Groups(4).Success Then result &= " LIMIT " & top.Groups(3).Value
            End If
            ' ALTER TABLE T ADD [col] type: SQLite names it ADD COLUMN.
            result = Text.RegularExpressions.Regex.Replace(result, "^(\s*ALTER\s+TABLE\s+\S+\s+ADD\s+)(?!COLUMN\b|CONSTRAINT\b)", "$1COLUMN ", Opt)
            Return result
        End Function

        ' ---------- statements that need more than a text translation ----------

        Private Function Unquote(ByVal name As String) As String
            Dim n As String = Text.RegularExpressions.Regex.Replace(name.Trim, "^(\[dbo\]|dbo)\.", "", Opt)
            Return n.Trim("["c, "]"c, """"c)
        End Function

        Private Function Scalar(ByVal connection As SqlConnection, ByVal sql As String, ParamArray args() As Object) As Object
            Using cmd As Mono.Data.Sqlite.SqliteCommand = connection.Inner.CreateCommand()
                cmd.CommandText = sql
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@p" & i, args(i)))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Private Function TableExists(ByVal connection As SqlConnection, ByVal table As String) As Boolean
            Return Convert.ToInt64(Scalar(connection, "SELECT COUNT(*) FROM sqlite_master WHERE type IN ('table','view') AND name=@p0 COLLATE NOCASE", table)) > 0
        End Function

        Private Function ColumnExists(ByVal connection As SqlConnection, ByVal table As String, ByVal column As String) As Boolean
            Return Convert.ToInt64(Scalar(connection, "SELECT COUNT(*) FROM pragma_table_info(@p0) WHERE name=@p1 COLLATE NOCASE", table, column)) > 0
        End Function

        ''' <summary>Runs part of a command as a command of its own, with the same connection and parameters.</summary>
        Private Function RunPart(ByVal cmd As SqlCommand, ByVal sql As String) As Integer
            Dim part As New SqlCommand(sql, cmd.Connection)
            part.Parameters.AddRange(cmd.Parameters)
            Return part.ExecuteNonQuery()
        End Function

        ''' <summary>Index of the ")" that closes the "(" at open, skipping string literals.</summary>
        Private Function CloseParen(ByVal s As String, ByVal open As Integer) As Integer
            Dim depth As Integer = 0
            Dim inLit As Boolean = False
            For i As Integer = open To s.Length - 1
                Dim c As Char = s(i)
                If c = "'"c Then
                    inLit = Not inLit
                ElseIf Not inLit Then
                    If c = "("c Then depth += 1
                    If c = ")"c Then
                        depth -= 1
                        If depth = 0 Then Return i
                    End If
                End If
            Next
            Return -1
        End Function

        ''' <summary>Position of a keyword outside literals and parentheses, or -1.</summary>
        Private Function FindKeyword(ByVal s As String, ByVal word As String, ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            Dim inLit As Boolean = False
            For i As Integer = start To s.Length - word.Length
                Dim c As Char = s(i)
                If c = "'"c Then
                    inLit = Not inLit
                ElseIf Not inLit Then
                    If c = "("c Then depth += 1
                    If c = ")"c Then depth -= 1
                    If depth = 0 AndAlso String.Compare(s, i, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) = 0 Then
                        Dim before As Boolean = i = 0 OrElse Not (Char.IsLetterOrDigit(s(i - 1)) OrElse s(i - 1) = "_"c)
                        Dim afterPos As Integer = i + word.Length
                        Dim after As Boolean = afterPos >= s.Length OrElse Not (Char.IsLetterOrDigit(s(afterPos)) OrElse s(afterPos) = "_"c)
                        If before AndAlso after Then Return i
                    End If
                End If
            Next
            Return -1
        End Function

        ''' <summary>A branch of IF ... ELSE without its BEGIN/END.</summary>
        Private Function Block(ByVal s As String) As String
            Dim t As String = s.Trim.TrimEnd(";"c).Trim
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(t, "^BEGIN\s+(.*?)\s*;?\s*END$", Opt)
            If m.Success Then Return m.Groups(1).Value
            Return t
        End Function

        ''' <summary>Runs the statements that need more than a text translation; False when cmd is not one.</summary>
        Public Function RunSpecial(ByVal cmd As SqlCommand, ByRef result As Integer) As Boolean
            Dim sql As String = If(cmd.CommandText, "")
            Dim conn As SqlConnection = cmd.Connection
            If conn Is Nothing OrElse conn.Inner Is Nothing Then Return False
            Dim m As Text.RegularExpressions.Match

            ' IF COL_LENGTH('T','C') IS [NOT] NULL <statement>
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*IF\s+COL_LENGTH\s*\(\s*N?'([^']*)'\s*,\s*N?'([^']*)'\s*\)\s+IS\s+(NOT\s+)?NULL\s+(.*)$", Opt)
            If m.Success Then
                Dim exists As Boolean = ColumnExists(conn, Unquote(m.Groups(1).Value), Unquote(m.Groups(2).Value))
                result = -1
                If exists = m.Groups(3).Success Then result = RunPart(cmd, m.Groups(4).Value)
                Return True
            End If

            ' IF OBJECT_ID('name') IS [NOT] NULL <statement>: a table, view or index (a key made by ADD CONSTRAINT) of that name.
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*IF\s+OBJECT_ID\s*\(\s*N?'([^']*)'\s*\)\s+IS\s+(NOT\s+)?NULL\s+(.*)$", Opt)
            If m.Success Then
                Dim exists As Boolean = Convert.ToInt64(Scalar(conn, "SELECT COUNT(*) FROM sqlite_master WHERE name=@p0 COLLATE NOCASE", Unquote(m.Groups(1).Value))) > 0
                result = -1
                If exists = m.Groups(2).Success Then result = RunPart(cmd, m.Groups(3).Value)
                Return True
            End If

            ' IF [NOT] EXISTS (query) [BEGIN] statement [END] [ELSE statement]
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*IF\s+(NOT\s+)?EXISTS\s*\(", Opt)
            If m.Success Then
                Dim open As Integer = m.Length - 1
                Dim close As Integer = CloseParen(sql, open)
                If close < 0 Then Throw New SqlException("Incorrect syntax near 'EXISTS'.")
                Dim query As String = sql.Substring(open + 1, close - open - 1)
                Dim rest As String = sql.Substring(close + 1)
                Dim elsePos As Integer = FindKeyword(rest, "ELSE", 0)
                Dim thenPart As String = If(elsePos < 0, rest, rest.Substring(0, elsePos))
                Dim elsePart As String = If(elsePos < 0, "", rest.Substring(elsePos + 4))
                Dim test As New SqlCommand("SELECT CASE WHEN EXISTS (" & query & ") THEN 1 ELSE 0 END", conn)
                test.Parameters.AddRange(cmd.Parameters)
                Dim found As Boolean = Convert.ToInt64(test.ExecuteScalar()) = 1
                If m.Groups(1).Success Then found = Not found
                Dim branch As String = Block(If(found, thenPart, elsePart))
                result = -1
                If branch <> "" Then result = RunPart(cmd, branch)
                Return True
            End If

            ' ALTER TABLE T ADD CONSTRAINT name PRIMARY KEY [CLUSTERED] (cols)
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+CONSTRAINT\s+(\S+)\s+PRIMARY\s+KEY\s*(CLUSTERED|NONCLUSTERED)?\s*\(([^)]*)\)", Opt)
            If m.Success Then
                Dim table As String = Unquote(m.Groups(1).Value)
                Dim name As String = Unquote(m.Groups(2).Value)
                If Not TableExists(conn, table) Then Throw New SqlException("Cannot find the object """ & table & """ because it does not exist or you do not have permissions.")
                Dim hasKey As Boolean = Convert.ToInt64(Scalar(conn, "SELECT COUNT(*) FROM pragma_table_info(@p0) WHERE pk>0", table)) > 0 OrElse
                    Convert.ToInt64(Scalar(conn, "SELECT COUNT(*) FROM sqlite_master WHERE type='index' AND name=@p0 COLLATE NOCASE", name)) > 0
                If hasKey Then Throw New SqlException("Table '" & table & "' already has a primary key defined on it." & Environment.NewLine & "Could not create constraint or index. See previous errors.")
                ' SQLite can't add a key to a table: a unique index of the constraint's name stands for it.
                Using c As Mono.Data.Sqlite.SqliteCommand = conn.Inner.CreateCommand()
                    c.CommandText = "CREATE UNIQUE INDEX [" & name & "] ON [" & table & "] (" & m.Groups(4).Value & ")"
                    Try
                        c.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New SqlException(SqlException.MessageOf(ex))
                    End Try
                End Using
                result = -1
                Return True
            End If

            ' ALTER TABLE T ALTER COLUMN C type: SQLite keeps any type in any column, so the change is accepted.
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ALTER\s+COLUMN\s+(\[[^\]]+\]|\S+)", Opt)
            If m.Success Then
                Dim table As String = Unquote(m.Groups(1).Value)
                Dim column As String = Unquote(m.Groups(2).Value)
                If Not TableExists(conn, table) Then Throw New SqlException("Cannot find the object """ & table & """ because it does not exist or you do not have permissions.")
                If Not ColumnExists(conn, table, column) Then Throw New SqlException("ALTER TABLE ALTER COLUMN failed because column '" & column & "' does not exist in table '" & table & "'.")
                result = -1
                Return True
            End If

            ' SELECT cols INTO T FROM ...: a new table with the declared types of the source columns.
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*SELECT\s+(.+?)\s+INTO\s+(\[[^\]]+\]\.\[[^\]]+\]|\[[^\]]+\]|[\w.]+)\s+(FROM\s.*)$", Opt)
            If m.Success Then
                Dim table As String = Unquote(m.Groups(2).Value)
                If TableExists(conn, table) Then Throw New SqlException("There is already an object named '" & table & "' in the database.")
                Dim source As String = "SELECT " & m.Groups(1).Value & " " & m.Groups(3).Value
                Dim cols As New List(Of String)
                Dim probe As New SqlCommand(source, conn)
                probe.Parameters.AddRange(cmd.Parameters)
                Using r As SqlDataReader = probe.ExecuteReader()
                    For i As Integer = 0 To r.FieldCount - 1
                        cols.Add("[" & r.GetName(i) & "] " & r.GetDataTypeName(i))
                    Next
                End Using
                RunPart(cmd, "CREATE TABLE [" & table & "] (" & String.Join(", ", cols) & ")")
                result = RunPart(cmd, "INSERT INTO [" & table & "] " & source)
                Return True
            End If

            ' BACKUP DATABASE [name] TO DISK='path' [WITH FORMAT]: a copy of the database file.
            m = Text.RegularExpressions.Regex.Match(sql, "^\s*BACKUP\s+DATABASE\s+(\[(?:[^\]]|\]\])*\]|\S+)\s+TO\s+DISK\s*=\s*N?'((?:[^']|'')*)'", Opt)
            If m.Success Then
                Dim target As String = m.Groups(2).Value.Replace("''", "'")
                If Path.DirectorySeparatorChar = "/"c Then target = target.Replace("\"c, "/"c)
                Try
                    If File.Exists(target) Then File.Delete(target)
                    Using c As Mono.Data.Sqlite.SqliteCommand = conn.Inner.CreateCommand()
                        c.CommandText = "VACUUM INTO @p0"
                        c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@p0", target))
                        c.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    Throw New SqlException("Cannot open backup device '" & target & "'. " & ex.Message)
                End Try
                result = -1
                Return True
            End If

            Return False
        End Function

    End Module

End Namespace
