''' <summary>
''' Per-year data edited in a grid, shared by Kesehatan, Promosi_Ekonomi and RAT: the rows of Tabel
''' whose Kolom_Tahun is the year in cboTahun. Simpan replaces the year's rows with the rows of the
''' grid.
''' </summary>
Public MustInherit Class Data_Tahunan
    ''' <summary>
    ''' Tabel and Kolom_Tahun go into the SQL text as they stand, not as parameters, so they must be
    ''' usable table and column names.
    ''' </summary>
    ReadOnly Tabel As String
    ReadOnly Kolom_Tahun As String
    ''' <summary>
    ''' Holds the rows last loaded. Its columns, in ordinal order, are the layout that Simpan relies
    ''' on to turn grid cells back into rows and to build the INSERT.
    ''' </summary>
    Dim DT As New DataTable

    Protected Sub New(ByVal Tabel As String, ByVal Kolom_Tahun As String)
        InitializeComponent()
        Me.Tabel = Tabel
        Me.Kolom_Tahun = Kolom_Tahun
    End Sub

    Sub SELECT_Data()
        Dim cmd As New SqlCommand("SELECT * FROM " & Tabel & " WHERE " & Kolom_Tahun & "=@Tahun", CONN.Open)
        cmd.Parameters.AddWithValue("@Tahun", cboTahun.Text)
        DT = New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(DT)
            ' The grid holds copies of DT's rows, unbound: under Mono a bound grid turns each cell
            ' committed on its new row into a row of its own.
            DG.Rows.Clear()
            DG.Columns.Clear()
            For Each C As DataColumn In DT.Columns
                ' Columns.Add returns the new index. The grid's columns therefore follow DT's
                ' order, each one typed like its DataColumn.
                DG.Columns(DG.Columns.Add(C.ColumnName, C.ColumnName)).ValueType = C.DataType
            Next
            For Each R As DataRow In DT.Rows
                DG.Rows.Add(R.ItemArray)
            Next
            ' The year cell is hidden; Simpan fills that column from cboTahun whatever the cell
            ' holds.
            DG.Columns(Kolom_Tahun).Visible = False
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Sub Simpan()
        DG.EndEdit()
        DT.Rows.Clear()
        For Each G As DataGridViewRow In DG.Rows
            ' Cells are read in grid column order, which matches DT's ordinals. The grid's blank
            ' placeholder row is skipped.
            If Not G.IsNewRow Then DT.Rows.Add(G.Cells.Cast(Of DataGridViewCell).Select(Function(C) C.Value).ToArray)
        Next
        Dim Cols As New List(Of String)
        Dim Pars As New List(Of String)
        For Each C As DataColumn In DT.Columns
            Cols.Add("[" & C.ColumnName & "]")
            ' Parameters are named by ordinal, so columns Tahun and Nama give [Tahun],[Nama] and
            ' @P0,@P1.
            Pars.Add("@P" & C.Ordinal)
        Next
        Dim cmd As New SqlCommand("DELETE FROM " & Tabel & " WHERE " & Kolom_Tahun & "=@Tahun", CONN.Open)
        cmd.Parameters.AddWithValue("@Tahun", cboTahun.Text)
        Try
            ' The DELETE and each INSERT run as separate statements. If an INSERT fails, the rows
            ' already inserted stay, the rest are not written, and the reload shows what the table
            ' holds.
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO " & Tabel & " (" & String.Join(",", Cols) & ") VALUES(" & String.Join(",", Pars) & ")"
            For Each R As DataRow In DT.Rows
                If R.RowState = DataRowState.Deleted Then Continue For
                cmd.Parameters.Clear()
                For Each C As DataColumn In DT.Columns
                    ' A new grid row leaves its hidden year cell empty, so the year is always
                    ' taken from cboTahun.
                    cmd.Parameters.AddWithValue("@P" & C.Ordinal, IIf(C.ColumnName = Kolom_Tahun, cboTahun.Text, R(C)))
                Next
                cmd.ExecuteNonQuery()
            Next
            LOG("Edit", Tabel, cboTahun.Text, 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        SELECT_Data()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' Offers twelve years: the ten before the current one, the current one and the next.
        For I = Date.Today.Year - 10 To Date.Today.Year + 1
            cboTahun.Items.Add(I.ToString)
        Next
        cboTahun.Text = Date.Today.Year.ToString
    End Sub

    Private Sub cboTahun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTahun.SelectedIndexChanged
        SELECT_Data()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Simpan()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
