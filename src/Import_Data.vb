''' <summary>
''' Imports rows from the first sheet of an .xls file (read with NPOI) into the table that Source
''' names: "Kredit" imports loan accounts into PIUTANG_B_Nasabah. The first row of the sheet names
''' the table's columns, as WriteXLSFile writes them, and every further row becomes one record.
''' </summary>
Public Class Import_Data
    ''' <summary>
    ''' Set by the caller before Show. It picks the target table and also appears in the title, the
    ''' question, the log and the result message.
    ''' </summary>
    Public Source As String
    Dim dtImport As DataTable

    Function Tabel() As String
        ' Any other Source gives an empty table name, and the INSERT then fails inside
        ' IMPORT_Data's Try.
        If Source = "Kredit" Then Return "PIUTANG_B_Nasabah"
        Return ""
    End Function

    Sub READ_File()
        Dim Book As NPOI.HSSF.UserModel.HSSFWorkbook
        ' The stream is closed once the workbook is read, so the file is not held open while the
        ' grid shows it.
        Using fs As New FileStream(txtFile.Text, FileMode.Open, FileAccess.Read)
            Book = New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
        End Using
        Dim Sheet As NPOI.SS.UserModel.ISheet = Book.GetSheetAt(0)
        Dim Head As NPOI.SS.UserModel.IRow = Sheet.GetRow(0)
        dtImport = New DataTable
        ' LastCellNum is one past the last cell index, so this loop takes every header cell.
        ' Columns are typed Object so each value keeps the type its cell had.
        For c As Integer = 0 To Head.LastCellNum - 1
            dtImport.Columns.Add(Head.GetCell(c).ToString, GetType(Object))
        Next
        ' LastRowNum is the zero-based index of the last row, so the loop includes it; row 0 is
        ' the header, and rows NPOI returns as Nothing are skipped.
        For r As Integer = 1 To Sheet.LastRowNum
            Dim Baris As NPOI.SS.UserModel.IRow = Sheet.GetRow(r)
            If Baris Is Nothing Then Continue For
            Dim Row As DataRow = dtImport.NewRow
            For c As Integer = 0 To dtImport.Columns.Count - 1
                Dim Cell As NPOI.SS.UserModel.ICell = Baris.GetCell(c)
                If Cell Is Nothing Then
                    Row(c) = DBNull.Value
                ElseIf Cell.CellType = NPOI.SS.UserModel.CellType.Numeric Then
                    ' Excel stores dates as numbers; date-formatted cells are turned into Date so
                    ' they are inserted as dates, not serial numbers.
                    If NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(Cell) Then Row(c) = Cell.DateCellValue Else Row(c) = Cell.NumericCellValue
                ElseIf Cell.CellType = NPOI.SS.UserModel.CellType.Boolean Then
                    Row(c) = Cell.BooleanCellValue
                ElseIf Cell.CellType = NPOI.SS.UserModel.CellType.Blank Then
                    Row(c) = DBNull.Value
                Else
                    ' Text and every other cell type go in as their ToString text.
                    Row(c) = Cell.ToString
                End If
            Next
            dtImport.Rows.Add(Row)
        Next
        DG.DataSource = dtImport
    End Sub

    Sub IMPORT_Data()
        Dim Kolom As New List(Of String)
        Dim Nilai As New List(Of String)
        For Each Col As DataColumn In dtImport.Columns
            Kolom.Add("[" & Col.ColumnName & "]")
            Nilai.Add("@P" & Col.Ordinal)
        Next
        Dim Jumlah As Integer = 0
        Try
            For Each Row As DataRow In dtImport.Rows
                ' Parameters are named by ordinal (@P0, @P1, …), so header names with spaces or
                ' symbols cannot break them; the names appear only in the bracketed column list.
                Dim CMD As New SqlCommand("INSERT INTO " & Tabel() & " (" & String.Join(",", Kolom) & ") VALUES(" & String.Join(",", Nilai) & ")", CONN.Open)
                For Each Col As DataColumn In dtImport.Columns
                    CMD.Parameters.AddWithValue("@P" & Col.Ordinal, Row(Col))
                Next
                ' No transaction is used. If a row fails, the loop stops, earlier rows stay
                ' inserted, and the log and message still report Jumlah, the count that succeeded.
                CMD.ExecuteNonQuery()
                Jumlah += 1
            Next
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        LOG("Import", Source, Path.GetFileName(txtFile.Text), Jumlah, "")
        MsgBox(Jumlah & " Data Berhasil Diimport.", MsgBoxStyle.Information)
    End Sub

    Private Sub Import_Data_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        Me.Text = "Import Data " & Source
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        Dim Dialog As New OpenFileDialog
        Dialog.Filter = "Excel 97-2003 (*.xls)|*.xls"
        If Dialog.ShowDialog = DialogResult.OK Then
            txtFile.Text = Dialog.FileName
            READ_File()
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            ' The file is read again so the rows imported are what the file holds now, even if the
            ' path was typed rather than picked.
            READ_File()
        Catch ex As Exception
            MsgBox("File Tidak Dapat Dibaca. " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Msg = MsgBox("Import " & dtImport.Rows.Count & " Data " & Source & " Dari " & Path.GetFileName(txtFile.Text) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then IMPORT_Data()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
