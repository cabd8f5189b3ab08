' Lists the PB_Multi_Payment_Q rows for one period in the DG grid, where the period is the month
' and year picked in two combo boxes. The user can edit the Pokok, Bunga and Denda cells, delete
' rows, and post every listed row into Piutang_B_Header. Loading runs through shared fields: an
' event handler sets the SQL text and filter values, then SELECT_PB_Multi_Payment fills
' dsPB_Multi_Payment, DG_PB_Multi_Payment binds it, FORMAT_DG styles the columns and SUM_DG writes
' the grid totals into text boxes. Posting walks dtPB_Multi_Payment, takes a number from
' GET_NUM_PB through No_Trx for each row, inserts it, then deletes the source row.
Imports System.Data.SqlClient

Public Class PB_Multi_Payment
    ''' <summary>
    ''' SQL text run by SELECT_PB_Multi_Payment; btnRefresh_Click or txtCariNama_TextChanged sets it
    ''' just before the call.
    ''' </summary>
    Dim strSQLPB_Multi_Payment As String
    Dim cmdPB_Multi_Payment As SqlCommand
    Dim daPB_Multi_Payment As SqlDataAdapter
    ''' <summary>
    ''' Cleared and refilled on each load, so the grid bound to its default view manager follows
    ''' every reload.
    ''' </summary>
    Dim dsPB_Multi_Payment As New DataSet
    Dim dtPB_Multi_Payment As New DataTable

    Dim strSQL_SUM_PB_Multi_Payment As String
    Dim strSQL_COUNT_PB_Multi_Payment As String

    Dim strPeriode_PB_Multi_Payment As String = ""
    Dim strNama_PB_Multi_Payment As String = ""

    Public Sumber As String

    ''' <summary>
    ''' Runs the current SQL text and fills table "MDT_PB_Multi_Payment", which both the grid
    ''' binding and dtPB_Multi_Payment refer to by name.
    ''' </summary>
    Sub SELECT_PB_Multi_Payment()
        cmdPB_Multi_Payment = New SqlCommand
        With cmdPB_Multi_Payment
            .Connection = CONN.Open
            .CommandType = CommandType.Text
            .CommandText = strSQLPB_Multi_Payment
            ' Both parameters are always added, though the refresh query uses only @Periode. The
            ' name is wrapped in % for a contains match, so an empty search box gives "%%", which
            ' matches every non-null name.
            .Parameters.AddWithValue("@Periode", strPeriode_PB_Multi_Payment)
            .Parameters.AddWithValue("@Nama", "%" & strNama_PB_Multi_Payment & "%")
        End With

        Try
            daPB_Multi_Payment = New SqlDataAdapter(cmdPB_Multi_Payment)
            ' Without this, Fill would append the new rows to those already loaded instead of
            ' replacing them.
            dsPB_Multi_Payment.Clear()
            daPB_Multi_Payment.Fill(dsPB_Multi_Payment, "MDT_PB_Multi_Payment")
            dtPB_Multi_Payment = dsPB_Multi_Payment.Tables("MDT_PB_Multi_Payment")
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the progress bar maximum from the first column of the first result row, or 0 when there
    ''' is no row or the query fails.
    ''' </summary>
    Sub COUNT_PB_Multi_Payment()
        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = strSQL_COUNT_PB_Multi_Payment
            End With
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                PB.Maximum = Reader.GetValue(0)
            Else
                PB.Maximum = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            PB.Maximum = 0
        End Try
    End Sub

    ''' <summary>
    ''' Binds through the dataset's view manager and the table name, so the grid shows whatever the
    ''' last fill loaded.
    ''' </summary>
    Sub DG_PB_Multi_Payment()
        With DG
            .DataSource = dsPB_Multi_Payment.DefaultViewManager
            .DataMember = "MDT_PB_Multi_Payment"
        End With
    End Sub

    ''' <summary>
    ''' Must run after binding, because the columns come from the loaded table. Pokok, Bunga and
    ''' Denda are left editable, and their edits drive DG_CellEndEdit. Every other shown column is
    ''' read-only.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns("Periode").Visible = False
            With .Columns("No_Rek")
                .Width = 60
                .ReadOnly = True
            End With
            With .Columns("Nama_Nasabah")
                .Width = 200
                .ReadOnly = True
            End With
            With .Columns("No_Angs")
                .Width = 60
                .ReadOnly = True
            End With
            With .Columns("Jml_Bulan")
                .Width = 70
                .ReadOnly = True
            End With
            With .Columns("Pinjaman")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                .ReadOnly = True
            End With
            With .Columns("Suku_Bunga")
                .HeaderText = "Int"
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0.#0"
                .ReadOnly = True
            End With
            With .Columns("Sisa")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                .ReadOnly = True
            End With
            With .Columns("Pokok")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Bunga")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Denda")
                .Width = 60
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Jumlah")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
                .ReadOnly = True
            End With
        End With
    End Sub

    ''' <summary>
    ''' Totals the four amount columns over every grid row and shows the row count. Because it reads
    ''' the grid rather than the database, it reflects unsaved cell values too.
    ''' </summary>
    Public Sub SUM_DG()
        Dim SumPokok As Double = 0
        Dim SumBunga As Double = 0
        Dim SumDenda As Double = 0
        Dim SumJumlah As Double = 0
        Try
            For i As Integer = 0 To DG.RowCount - 1
                SumPokok = SumPokok + Convert.ToDouble(DG.Rows(i).Cells("Pokok").Value)
                SumBunga = SumBunga + Convert.ToDouble(DG.Rows(i).Cells("Bunga").Value)
                SumDenda = SumDenda + Convert.ToDouble(DG.Rows(i).Cells("Denda").Value)
                SumJumlah = SumJumlah + Convert.ToDouble(DG.Rows(i).Cells("Jumlah").Value)
            Next
            txtPokok.Text = Format(CDec(SumPokok), "###,##0")
            txtBunga.Text = Format(CDec(SumBunga), "###,##0")
            txtDenda.Text = Format(CDec(SumDenda), "###,##0")
            txtJumlah.Text = Format(CDec(SumJumlah), "###,##0")
            txtCountNasabah.Text = Format(CDec(DG.Rows.Count), "###,##0")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to close while posting is part-way through, meaning the progress bar is above 0 but
    ''' below the row count. DoEvents in the posting loop lets a close request arrive at that point.
    ''' </summary>
    Private Sub PB_Multi_Payment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PB.Value < dtPB_Multi_Payment.Rows.Count Then
            If PB.Value > 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the month combo with "01" to "12" and a year combo spanning 20 years on either side of
    ''' the current year, both preset to today. It also binds the cash-account combo, whose KodeAkun
    ''' value is stored with each posted header.
    ''' </summary>
    Private Sub Piutang_B_Angsuran_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        Bulan = Format(Date.Today, "MM")
        Tahun = Format(Date.Today, "yyyy")

        With cboBulan
            .Items.Clear()
            For i As Integer = 1 To 12
                cboBulan.Items.Add(i.ToString.PadLeft(2, "0"c))
            Next
            .Text = Bulan.ToString.PadLeft(2, "0"c)
        End With
        With cboTahun
            .Items.Clear()
            For i As Integer = Tahun - 20 To Tahun + 20
                cboTahun.Items.Add(i)
            Next
            .Text = Tahun
        End With

        With cboAkun
            .DataSource = dtAkunKas
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
        End With
    End Sub

    ''' <summary>
    ''' Opens the PB_Angsuran form in "New" status. It becomes an MDI child unless Mode is "Basic".
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With PB_Angsuran
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the chosen period without the name filter. The order matters: fill, bind, format the
    ''' columns that binding created, then total the grid.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strCriteria As String = cboBulan.Text & cboTahun.Text
        strPeriode_PB_Multi_Payment = strCriteria
        strSQLPB_Multi_Payment = "SELECT * FROM PB_Multi_Payment_Q WHERE Periode=@Periode"
        strSQL_SUM_PB_Multi_Payment = "Select SUM([Pokok]) AS Pokok , SUM([Bunga]) AS Bunga, SUM([Denda]) AS Denda,SUM([Jumlah]) AS Jumlah From PB_Multi_Payment_Q WHERE Periode=@Periode"

        SELECT_PB_Multi_Payment()
        DG_PB_Multi_Payment()
        FORMAT_DG()
        SUM_DG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Jumlah of the row clicked last. btnCount_Click uses it and it stays 0 until a row is
    ''' clicked.
    ''' </summary>
    Dim FilterJumlah As Double
    Private Sub DG_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.CurrentRow Is Nothing Then Exit Sub
        FilterJumlah = DG.Rows(DG.CurrentRow.Index).Cells("Jumlah").Value
    End Sub

    ''' <summary>
    ''' Recomputes the edited row's Jumlah, refreshes the totals and writes the row back to
    ''' PB_Multi_Payment.
    ''' </summary>
    Private Sub DG_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellEndEdit
        ' A cleared cell holds a null, which is stored and shown as 0.
        For Each Kolom As String In {"Pokok", "Bunga", "Denda"}
            If IsDBNull(DG.Rows(DG.CurrentRow.Index).Cells(Kolom).Value) Then DG.Rows(DG.CurrentRow.Index).Cells(Kolom).Value = 0
        Next
        Dim Pokok As Double = DG.Rows(DG.CurrentRow.Index).Cells("Pokok").Value
        Dim Bunga As Double = DG.Rows(DG.CurrentRow.Index).Cells("Bunga").Value
        Dim Denda As Double = DG.Rows(DG.CurrentRow.Index).Cells("Denda").Value
        ' For example, Pokok 500000, Bunga 25000 and a cleared Denda give Jumlah 525000.
        Dim Jumlah As Double = Pokok + Bunga + Denda

        DG.Rows(DG.CurrentRow.Index).Cells("Jumlah").Value = Jumlah

        SUM_DG()

        ' The period comes from the combo boxes, not the row's hidden Periode cell, so the update
        ' targets the period they show at that moment.
        Dim strCriteria As String = cboBulan.Text & cboTahun.Text
        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = "UPDATE PB_Multi_Payment SET Pokok=@Pokok, Bunga=@Bunga, Denda=@Denda, Jumlah=@Jumlah WHERE Periode=@Periode AND No_Rek=@No_Rek"
                .Parameters.AddWithValue("@Pokok", Pokok)
                .Parameters.AddWithValue("@Bunga", Bunga)
                .Parameters.AddWithValue("@Denda", Denda)
                .Parameters.AddWithValue("@Jumlah", Jumlah)
                .Parameters.AddWithValue("@Periode", strCriteria)
                .Parameters.AddWithValue("@No_Rek", DG.Rows(DG.CurrentRow.Index).Cells("No_Rek").Value & "")
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key removes the current row's payment after a Yes/No prompt, matching on the
    ''' row's own Periode and No_Rek. It then reloads through the refresh button.
    ''' </summary>
    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If DG.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                Msg = MsgBox("Hapus Pembayaran " & DG.Rows(DG.CurrentRow.Index).Cells("No_Rek").Value & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    Dim cmd As New SqlCommand
                    With cmd
                        .Connection = CONN.Open
                        .CommandText = "DELETE FROM PB_Multi_Payment WHERE Periode=@Periode AND No_Rek=@No_Rek"
                        .Parameters.AddWithValue("@Periode", DG.Rows(DG.CurrentRow.Index).Cells("Periode").Value & "")
                        .Parameters.AddWithValue("@No_Rek", DG.Rows(DG.CurrentRow.Index).Cells("No_Rek").Value & "")
                        .ExecuteNonQuery()
                    End With
                    btnRefresh.PerformClick()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts every loaded row. It does nothing on an empty table. Controls that could reload or
    ''' refilter the table are disabled while the loop walks it.
    ''' </summary>
    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Try
            If dtPB_Multi_Payment.Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim max As Integer

            max = dtPB_Multi_Payment.Rows.Count
            PB.Maximum = max
            PB.Value = 0
            Me.Cursor = Cursors.WaitCursor
            btnRefresh.Enabled = False
            btnProses.Enabled = False
            txtCariNama.Enabled = False

            For Each myDataRow As DataRow In dtPB_Multi_Payment.Rows
                ' Keeps the form painting and the progress bar moving during the loop. It is also
                ' what lets FormClosing be raised mid-run.
                Application.DoEvents()
                ' Called once per row. Each insert raises the MAX for today's prefix, so the next
                ' call yields the next number.
                GET_NUM_PB()
                Dim cmd As New SqlCommand
                With cmd
                    .Connection = CONN.Open
                    ' VALUES is positional, so the table's column order must match this list. The
                    ' Item numbers are column indexes in the PB_Multi_Payment_Q result, and index
                    ' 0 is Periode while index 1 is No_Rek, as the delete below uses.
                    .CommandText = "INSERT INTO Piutang_B_Header VALUES(@No_Trx, @Item1, @Item6, @Tanggal, @Item12, @Item7, @Item8, @Item9, @Item10, 'Auto', '-', @User_ID, '', @KodeAkun)"
                    .Parameters.AddWithValue("@No_Trx", No_Trx)
                    .Parameters.AddWithValue("@Item1", myDataRow.Item(1))
                    .Parameters.AddWithValue("@Item6", myDataRow.Item(6))
                    .Parameters.AddWithValue("@Tanggal", CStr(Date.Today.Date))
                    .Parameters.AddWithValue("@Item12", myDataRow.Item(12))
                    .Parameters.AddWithValue("@Item7", myDataRow.Item(7))
                    .Parameters.AddWithValue("@Item8", myDataRow.Item(8))
                    .Parameters.AddWithValue("@Item9", myDataRow.Item(9))
                    .Parameters.AddWithValue("@Item10", myDataRow.Item(10))
                    .Parameters.AddWithValue("@User_ID", User_ID & "")
                    .Parameters.AddWithValue("@KodeAkun", cboAkun.SelectedValue & "")
                    .ExecuteNonQuery()

                    ' Removes the row that was just posted so it cannot be posted twice. If an
                    ' exception stops the loop, rows already handled stay inserted and deleted,
                    ' while the rest remain for a later run.
                    .Parameters.Clear()
                    .CommandText = "DELETE FROM PB_Multi_Payment WHERE Periode=@Periode AND No_Rek=@No_Rek"
                    .Parameters.AddWithValue("@Periode", myDataRow.Item(0))
                    .Parameters.AddWithValue("@No_Rek", myDataRow.Item(1))
                    .ExecuteNonQuery()

                End With
                PB.Value += 1
            Next

            Me.Cursor = Cursors.Default
            PB.Value = 0
            btnRefresh.Enabled = True
            btnProses.Enabled = True
            txtCariNama.Enabled = True

            MsgBox("Sukses", MsgBoxStyle.Information)
            ' Reloads the list without the posted rows, then shows and refreshes the
            ' PB_Angsuran_List form.
            btnRefresh.PerformClick()

            With PB_Angsuran_List
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
                .btnRefresh.PerformClick()
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            PB.Value = 0
            btnRefresh.Enabled = True
            btnProses.Enabled = True
            txtCariNama.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Transaction number set by GET_NUM_PB and read by the insert in btnProses_Click.
    ''' </summary>
    Dim No_Trx As String

    ''' <summary>
    ''' Builds the next number as branch code, computer ID and today's yyMMdd date, followed by a
    ''' counter padded to four digits. The counter is one more than the highest existing number with
    ''' that prefix in PIUTANG_B_Header.
    ''' </summary>
    Public Sub GET_NUM_PB()
        Dim baris As Integer
        Dim strString As String
        Dim intNum As Integer
        Dim strNum As String
        Dim strSQL As String = "SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Header WHERE No_Trx LIKE @Prefix"
        Dim cmd As New SqlCommand(strSQL, CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")

        Dim Result As Object = cmd.ExecuteScalar()
        ' No number exists yet for today's prefix, so the counter starts at 1.
        If Result Is DBNull.Value Then
            intNum = 1
            strNum = 1
        Else
            ' Drops the first eight characters and converts the rest to an integer. For example, a
            ' remainder of "0041" gives 41, and then 42.
            intNum = Result.Remove(0, 8)
            intNum = intNum + 1
            strNum = intNum.ToString
        End If

        ' Pads by digit count, so 7 becomes "0007" and 42 becomes "0042". Five or more digits
        ' leave strString as Nothing, which concatenates as an empty string.
        baris = strNum.Length

        If baris = 1 Then
            strString = "000"
        ElseIf baris = 2 Then
            strString = "00"
        ElseIf baris = 3 Then
            strString = "0"
        ElseIf baris = 4 Then
            strString = ""
        End If

        strNum = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & strString & intNum.ToString
        No_Trx = strNum
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reloads on every keystroke, filtering the period by name. SUM_DG is not called, so the
    ''' totals keep the values from the last refresh or edit.
    ''' </summary>
    Private Sub txtCariNama_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCariNama.TextChanged
        Dim strCriteria As String = cboBulan.Text & cboTahun.Text
        strPeriode_PB_Multi_Payment = strCriteria
        strNama_PB_Multi_Payment = txtCariNama.Text
        strSQLPB_Multi_Payment = "SELECT * FROM PB_Multi_Payment_Q WHERE Periode=@Periode AND Nama_Nasabah Like @Nama"

        SELECT_PB_Multi_Payment()
        DG_PB_Multi_Payment()
        FORMAT_DG()
    End Sub

    ''' <summary>
    ''' Counts the period's rows whose Jumlah equals the last clicked row's Jumlah and shows the
    ''' count. Before any click the filter value is 0.
    ''' </summary>
    Private Sub btnCount_Click(sender As System.Object, e As System.EventArgs) Handles btnCount.Click
        Try
            Dim strCriteria As String = cboBulan.Text & cboTahun.Text
            Dim dtCount As New DataTable
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From PB_Multi_Payment_Q WHERE Jumlah=@Jumlah AND Periode=@Periode"
                .Parameters.AddWithValue("@Jumlah", FilterJumlah)
                .Parameters.AddWithValue("@Periode", strCriteria)
            End With
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dtCount)
            CONN.Close()
            txtCountCurrent.Text = dtCount.Rows.Count
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
