''' <summary>
''' Shared globals and helpers of the program: the one database connection, the shared reader,
''' the report variables, the session and company values and the small helpers every form calls.
''' </summary>
Public Module Fungsi

#Region "Connection and data access"
    ''' <summary>
    ''' The one shared connection. Open returns it open, also when it is open already or a Reader
    ''' is still open on it; Close may be called any number of times.
    ''' </summary>
    Public Class CONN
        ''' <summary>
        ''' Stays Nothing until the first Open, and is replaced whenever the settings give a
        ''' different connection string.
        ''' </summary>
        Private Shared Connection As SqlConnection

        ''' <summary>
        ''' Built from the settings on every call. For example, with Server SRV1, DBName Koperasi
        ''' and any Authentication other than "SQL Server Authentication", it gives "Data
        ''' Source=SRV1;Initial Catalog=Koperasi;Integrated Security=True;".
        ''' </summary>
        Public Shared Function ConnectionString() As String
            Dim Builder As String = "Data Source=" & My.Settings.Server & ";Initial Catalog=" & My.Settings.DBName & ";"
            If My.Settings.Authentication = "SQL Server Authentication" Then
                Return Builder & "User ID=" & My.Settings.UserID & ";Password=" & My.Settings.Password & ";"
            End If
            Return Builder & "Integrated Security=True;"
        End Function

        Public Shared Function Open() As SqlConnection
            ' Comparing with a freshly built string makes a change of server, database or login in
            ' the settings take effect at the next Open, without a restart.
            If Connection Is Nothing OrElse Connection.ConnectionString <> ConnectionString() Then
                Close()
                Connection = New SqlConnection(ConnectionString())
            End If
            ' A closed connection is reopened here, so callers can Close after each statement and
            ' the same object is reused.
            If Connection.State <> ConnectionState.Open Then Connection.Open()
            Return Connection
        End Function

        Public Shared Sub Close()
            ' Before the first Open there is no connection, and this does nothing.
            If Connection IsNot Nothing Then Connection.Close()
        End Sub
    End Class

    ''' <summary>The collector screen's name for the same shared connection.</summary>
    Public Class SQL_Conn
        Inherits CONN
    End Class

    ''' <summary>
    ''' One reader shared by the forms. Without MARS in the connection string, a SqlConnection
    ''' allows one open reader at a time, so it must be closed before another reader opens on CONN.
    ''' </summary>
    Public Reader As SqlDataReader
    ''' <summary>
    ''' Holds the answer of the last question box; Import_Data reads it right after asking.
    ''' </summary>
    Public Msg As MsgBoxResult

    ''' <summary>Folder of the view and query scripts, ending with a separator.</summary>
    Public SQLFile As String = Path.Combine(Application.StartupPath, "SQL") & Path.DirectorySeparatorChar

    ''' <summary>Fills a table the caller has created with the rows of a SELECT.</summary>
    Public Sub DTCreate(ByVal SQL As String, ByVal dt As DataTable)
        ' Fill adds rows to those already in dt and creates any missing columns, so callers pass a
        ' fresh table, as F_SMS_Load and SELECT_Akun_Startup do.
        Dim da As New SqlDataAdapter(New SqlCommand(SQL, CONN.Open))
        da.Fill(dt)
        CONN.Close()
    End Sub

    ''' <summary>Fills dtAkunKas with the cash accounts (CF=1) that the transaction forms bind.</summary>
    Public Sub SELECT_Akun_Startup()
        ' A new table on each call, so running it again replaces the accounts instead of appending
        ' them.
        dtAkunKas = New DataTable
        DTCreate("SELECT KodeAkun, NamaAkun FROM Akun_Daftar WHERE CF=1 ORDER BY KodeAkun", dtAkunKas)
    End Sub

    ''' <summary>Writes an ODBC data source for the database into the user's .odbc.ini.</summary>
    Public Class CreateDSN
        Public Shared Sub SQL()
            Dim IniFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".odbc.ini")
            Dim Lines As New List(Of String)
            If File.Exists(IniFile) Then
                ' Skip starts False, so lines before the first section header are kept.
                Dim Skip As Boolean = False
                For Each Line As String In File.ReadAllLines(IniFile)
                    ' At each section header the flag becomes whether that header is [SP]. The old
                    ' [SP] block is dropped and every other section is kept. For example, "[A]",
                    ' "x=1", "[SP]", "Server=old", "[B]" keeps "[A]", "x=1" and "[B]", and the new
                    ' [SP] block is then added at the end.
                    If Line.Trim.StartsWith("[") Then Skip = (Line.Trim = "[SP]")
                    If Not Skip Then Lines.Add(Line)
                Next
            End If
            Lines.Add("[SP]")
            Lines.Add("Driver=SQL Server")
            Lines.Add("Server=" & My.Settings.Server)
            Lines.Add("Database=" & My.Settings.DBName)
            ' WriteAllLines replaces the whole file with the kept lines plus the new block.
            File.WriteAllLines(IniFile, Lines)
        End Sub
    End Class

    ''' <summary>
    ''' Command, adapter, set and table holders that the forms share by name. The ds sets exist from
    ''' startup, while the cmd, da and dt variables are Nothing until a form assigns them.
    ''' </summary>
    Public cmdSystem, cmdSumJurnal, cmdJurnal_Head, cmdAkun, cmdJenis, cmdJurnal, cmdAnggota, cmdNasabah As SqlCommand
    Public cmdPiutang_B_Head, cmdExported, cmdJurnal_Detail, cmdJurnal_Rekap, cmdKRK_Bunga, cmdKolektor As SqlCommand
    Public cmdPB_Head, cmdPB_Jenis, cmdTBB_Bunga, cmdTBS_Administrasi, cmdTBS_Bunga, cmdTBS_Penutupan, cmdTBS_Transaksi, cmdVendor As SqlCommand
    Public daJenis, daJurnal, daPiutang_B_Head, daAkun, daAnggota, daExported, daJurnal_Head, daJurnal_Rekap, daKRK_Bunga As SqlDataAdapter
    Public daKolektor, daPB_Head, daPB_Jenis, daTBB_Bunga, daTBS_Administrasi, daTBS_Bunga, daTBS_Penutupan, daTBS_Transaksi, daVendor As SqlDataAdapter
    Public dsJenis As New DataSet, dsJurnal As New DataSet, dsPiutang_B_Head As New DataSet, dsAkun As New DataSet
    Public dsAnggota As New DataSet, dsExported As New DataSet, dsJurnal_Head As New DataSet, dsJurnal_Rekap As New DataSet
    Public dsKRK_Bunga As New DataSet, dsKolektor As New DataSet, dsPB_Head As New DataSet, dsPB_Jenis As New DataSet
    Public dsTBB_Bunga As New DataSet, dsTBS_Administrasi As New DataSet, dsTBS_Bunga As New DataSet
    Public dsTBS_Penutupan As New DataSet, dsTBS_Transaksi As New DataSet, dsVendor As New DataSet
    Public dtJenis, dtJurnal, dtPiutang_B_Head, dtAkunKas, dtAkun, dtAnggota, dtExported, dtJurnal_Head, dtJurnal_Rekap As DataTable
    Public dtKRK_Bunga, dtKolektor, dtPB_Head, dtPB_Jenis, dtTBB_Bunga, dtTBS_Administrasi, dtTBS_Bunga, dtTBS_Penutupan, dtTBS_Transaksi, dtVendor As DataTable
    Public strSQLAkun, strSQLAnggota, StrSQLJurnal_Head, strSQLKolektor, strSQLPB_Head, strSQLTBS_Transaksi As String
#End Region

#Region "Reports"
    ''' <summary>
    ''' One report document shared by every report screen; CrDBLogin acts on whichever report is
    ''' loaded into it.
    ''' </summary>
    Public cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Public crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
    Public crParameterFieldLocation As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
    Public crParameterValues As CrystalDecisions.Shared.ParameterValues
    Public crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
    Public crConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo
    Public CrTables As CrystalDecisions.CrystalReports.Engine.Tables
    Public crtableLogoninfo As CrystalDecisions.Shared.TableLogOnInfo

    ''' <summary>Applies the database logon to every table of cryRpt before it is shown.</summary>
    Public Sub CrDBLogin()
        ' Takes UserID and Password from the settings whatever the Authentication setting says.
        With crConnectionInfo
            .ServerName = My.Settings.Server
            .DatabaseName = My.Settings.DBName
            .UserID = My.Settings.UserID
            .Password = My.Settings.Password
        End With
        CrTables = cryRpt.Database.Tables
        For Each CrTable As CrystalDecisions.CrystalReports.Engine.Table In CrTables
            ' Each table's logon is read, given the connection info and applied back. Tables comes
            ' from the loaded report, so this must run after the report file is loaded.
            crtableLogoninfo = CrTable.LogOnInfo
            crtableLogoninfo.ConnectionInfo = crConnectionInfo
            CrTable.ApplyLogOnInfo(crtableLogoninfo)
        Next
    End Sub

    ''' <summary>
    ''' Set by the picking form before Reports_General is shown; Find_Kolektor, for example, sets
    ''' Kolektor and ReportType.
    ''' </summary>
    Public ReportType, List_Type, Jurnal_Type, StatusAkun, Kolektor, Sumber As String
    Public ExcelPath As String

    ''' <summary>Opens the report file named by Sumber in the program that edits it.</summary>
    Public Sub Edit_layout()
        Try
            Dim psi As New ProcessStartInfo(Sumber)
            ' With shell execute, Windows opens Sumber in the program registered for its
            ' extension, instead of trying to run the file as a program.
            psi.UseShellExecute = True
            psi.WindowStyle = ProcessWindowStyle.Normal
            Process.Start(psi)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>Writes the first table of ds as an .xls sheet.</summary>
    Public Sub WriteXLSFile(ByVal FilePath As String, ByVal ds As DataSet, ByVal SheetName As String)
        ' HSSF writes the Excel 97-2003 .xls format, which Import_Data reads back.
        Dim Book As New NPOI.HSSF.UserModel.HSSFWorkbook
        Dim Sheet = Book.CreateSheet(SheetName)
        Dim dt As DataTable = ds.Tables(0)
        ' Row 0 holds the column names; Import_Data.READ_File takes its column names from this
        ' row.
        Dim Head = Sheet.CreateRow(0)
        For c As Integer = 0 To dt.Columns.Count - 1
            Head.CreateCell(c).SetCellValue(dt.Columns(c).ColumnName)
        Next
        For r As Integer = 0 To dt.Rows.Count - 1
            Dim Row = Sheet.CreateRow(r + 1)
            For c As Integer = 0 To dt.Columns.Count - 1
                Dim Value As Object = dt.Rows(r)(c)
                ' A DBNull gets no cell, which Import_Data reads back as DBNull.
                If TypeOf Value Is DBNull Then Continue For
                ' Strings and Booleans are excluded because IsNumeric accepts "007" and True. A
                ' Decimal 1500.5 becomes the number 1500.5, while "007" stays the text "007" with
                ' its zeros, True becomes "True", and dates go out as text.
                If IsNumeric(Value) AndAlso Not TypeOf Value Is String AndAlso Not TypeOf Value Is Boolean Then
                    Row.CreateCell(c).SetCellValue(CDbl(Value))
                Else
                    Row.CreateCell(c).SetCellValue(Value.ToString)
                End If
            Next
        Next
        ' FileMode.Create overwrites any existing file at FilePath.
        Using fs As New FileStream(FilePath, FileMode.Create, FileAccess.Write)
            Book.Write(fs)
        End Using
    End Sub
#End Region

#Region "Session, company and messaging"
    ''' <summary>
    ''' Mode "Basic" keeps Reports_General from becoming an MDI child when Find_Kolektor shows it.
    ''' </summary>
    Public Username, User_ID, Level, UserLevel, Mode As String
    Public Status_Aktivasi As String = "Uji Coba"
    Public Editing, EditBunga, Posted As Boolean
    ''' <summary>
    ''' Val always reads "." as the decimal point, whatever the culture; version 2.7 gives 2.7.
    ''' </summary>
    Public AppVer As Double = Val(My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor)
    Public DBVer As String
    Public Bulan, Tahun As Integer
    Public Bilangan, Tindakan As String
    Public Keterangan_Log As String = ""

    Public Naper, BH, Alamat, Telpon, Lokasi, Ketua, Sekretaris, Bendahara, Kabag_Kredit, Kabag_Simpanan As String

    Public cmdNUM, cmdSMS As String
    ''' <summary>
    ''' Template texts taken from the SMS_Format keys of the same names.
    ''' </summary>
    Public F_TBS_Trx, F_TBB_Trx, F_PB_Trx, F_KRK_Trx, F_TBS_Blast, F_PB_Blast As String
    Public xmpp As agsXMPP.XmppClientConnection
    Public jidSender As New agsXMPP.Jid(My.Settings.JID_Sender)
    Public JID_Password As String = My.Settings.JID_Password
    Public _Wait As Integer

    ''' <summary>Puts a message for a customer into the SMS outbox while sending SMS is on.</summary>
    Public Sub SMS(ByVal Nomor As String, ByVal Pesan As String, ByVal TelegramID As String)
        ' With sending off, nothing is queued and no connection is opened.
        If Not My.Settings.Send_SMS Then Exit Sub
        Dim cmd As New SqlCommand("INSERT INTO SMS (Tanggal,Nomor,Content,TelegramID,Status) VALUES(@Tanggal,@Nomor,@Content,@TelegramID,0)", CONN.Open)
        cmd.Parameters.AddWithValue("@Tanggal", Now)
        ' Appending "" turns a Nothing argument into empty text, so every parameter carries a
        ' value.
        cmd.Parameters.AddWithValue("@Nomor", Nomor & "")
        cmd.Parameters.AddWithValue("@Content", Pesan & "")
        cmd.Parameters.AddWithValue("@TelegramID", TelegramID & "")
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>Writes one row of the activity log for the user who is logged in.</summary>
    Public Sub LOG(ByVal Tindakan As String, ByVal Modul As String, ByVal Reff As String, ByVal Nominal As Double, ByVal Keterangan As String)
        ' The INSERT names no columns, so Log must have exactly these four, in this order. Jam
        ' comes out like "14-05". LOG("Edit","Format SMS","",0,"") stores "Edit Format SMS  0 ",
        ' and the amount is grouped by the current culture.
        Dim cmd As New SqlCommand("INSERT INTO Log VALUES(@Tanggal,@Jam,@Username,@Keterangan)", CONN.Open)
        cmd.Parameters.AddWithValue("@Tanggal", Format(Today, "yyyy-MM-dd"))
        cmd.Parameters.AddWithValue("@Jam", Format(Now, "HH-mm"))
        cmd.Parameters.AddWithValue("@Username", Username & "")
        cmd.Parameters.AddWithValue("@Keterangan", Tindakan & " " & Modul & " " & Reff & " " & Format(Nominal, "#,##0") & " " & Keterangan)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>Hex MD5 of the text: the PPOB signature and the stored password hash.</summary>
    Public Function GetMd5Hash(ByVal md5Hash As System.Security.Cryptography.MD5, ByVal input As String) As String
        ' The text is hashed as UTF-8, and each of the 16 hash bytes becomes two lowercase hex
        ' digits, giving 32 characters. The caller supplies and owns the MD5 instance.
        Dim data As Byte() = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(input))
        Dim sBuilder As New StringBuilder
        For Each b As Byte In data
            sBuilder.Append(b.ToString("x2"))
        Next
        Return sBuilder.ToString
    End Function
#End Region

#Region "Dates, numbers and words"
    Public Function GetFirstDayOfMonth(ByVal d As Date) As Date
        Return New Date(d.Year, d.Month, 1)
    End Function

    Public Function GetLastDayOfMonth(ByVal d As Date) As Date
        ' DaysInMonth follows leap years, so February of a leap year ends on the 29th.
        Return New Date(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month))
    End Function

    Public Function GetFirstDayOfYear(ByVal d As Date) As Date
        Return New Date(d.Year, 1, 1)
    End Function

    Public Function GetLastDayOfYear(ByVal d As Date) As Date
        Return New Date(d.Year, 12, 31)
    End Function

    ''' <summary>Formats a date, or date text, in Indonesian.</summary>
    Public Function Format_ID(ByVal value As Object, ByVal fmt As String) As String
        ' CDate reads date text with the current culture; only the output uses Indonesian month
        ' and day names.
        Return CDate(value).ToString(fmt, New CultureInfo("id-ID"))
    End Function

    ''' <summary>A decimal with thousands grouped in the Indonesian way.</summary>
    Public Function FormatDecimal(ByVal value As Object) As String
        ' Nothing or DBNull gives "0". Otherwise the id-ID culture groups with ".", so 1234567
        ' gives "1.234.567", and "#,##0" rounds away any fraction.
        If value Is Nothing OrElse IsDBNull(value) Then Return "0"
        Return CDec(value).ToString("#,##0", New CultureInfo("id-ID"))
    End Function

    ''' <summary>Spells a whole amount out in Indonesian words.</summary>
    Public Function Terbilang(ByVal n As Long) As String
        ' Index 0 is empty so a zero unit adds no word; 10 and 11 have their own words.
        Dim Angka() As String = {"", "Satu", "Dua", "Tiga", "Empat", "Lima", "Enam", "Tujuh", "Delapan", "Sembilan", "Sepuluh", "Sebelas"}
        If n < 0 Then Return "Minus " & Terbilang(-n)
        Select Case n
            Case 0 : Return "Nol"
            Case Is < 12 : Return Angka(n)
            ' For 12 to 19, 15 gives Angka(5) & " Belas" = "Lima Belas".
            Case Is < 20 : Return Angka(n - 10) & " Belas"
            ' 45 gives "Empat Puluh Lima"; 40 gives "Empat Puluh " and Trim removes the trailing
            ' space.
            Case Is < 100 : Return (Angka(n \ 10) & " Puluh " & Angka(n Mod 10)).Trim
            ' Hundreds below 200 use "Seratus", so 105 gives "Seratus Lima".
            Case Is < 200 : Return ("Seratus " & Suffix(n - 100)).Trim
            Case Is < 1000 : Return (Angka(n \ 100) & " Ratus " & Suffix(n Mod 100)).Trim
            ' The thousands below 2000 use "Seribu", so 1500 gives "Seribu Lima Ratus".
            Case Is < 2000 : Return ("Seribu " & Suffix(n - 1000)).Trim
            ' The leading part recurses: 2500 gives "Dua" & " Ribu " & "Lima Ratus" = "Dua Ribu
            ' Lima Ratus".
            Case Is < 1000000 : Return (Terbilang(n \ 1000) & " Ribu " & Suffix(n Mod 1000)).Trim
            ' Unlike thousands, one million recurses on 1 and gives "Satu Juta".
            Case Is < 1000000000 : Return (Terbilang(n \ 1000000) & " Juta " & Suffix(n Mod 1000000)).Trim
            Case Is < 1000000000000 : Return (Terbilang(n \ 1000000000) & " Milyar " & Suffix(n Mod 1000000000)).Trim
            Case Else : Return (Terbilang(n \ 1000000000000) & " Triliun " & Suffix(n Mod 1000000000000)).Trim
        End Select
    End Function

    Private Function Suffix(ByVal n As Long) As String
        ' A zero remainder adds nothing, so 2000 gives "Dua Ribu" rather than "Dua Ribu Nol".
        If n = 0 Then Return ""
        Return Terbilang(n)
    End Function
#End Region

End Module
