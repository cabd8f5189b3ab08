' A form that loads the current month's positive Bunga rows from TBB_Bunga_Bulanan, shows them in
' the DG grid with their total, and on save writes one credit row per account into TBB_Transaksi.
' Loading and refreshing run the query, grid binding, column formatting and total in that order,
' and dtTBB_Bunga must be filled that way before PROSES_Bunga runs, since it reads the table.
' During the save, per-row values pass through form fields from PROSES_Bunga to GET_NUM_TBB and
' INSERT_TBB_Transaksi. Bulan, the year-month text, keys the posted-journal check and the memorial
' printout, which goes through Crystal Reports parameters.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class TBB_Bunga

    ''' <summary>
    ''' Set once in TBB_Bunga_Load as yyyyMM text; CEK_Posted and GET_PARAMETER use it as the
    ''' journal number.
    ''' </summary>
    Dim Bulan As String
    ''' <summary>
    ''' Selects rows with positive Bunga whose JT falls after the date GetLastDayOfMonth returns for
    ''' today and whose Tgl_Buka falls before GetFirstDayOfMonth's date, ordered by No_Rek. On any
    ''' error, the message is shown and dtTBB_Bunga keeps its earlier value.
    ''' </summary>
    Sub SELECT_TBB_Bunga()
        Try
            cmdTBB_Bunga = New SqlCommand
            With cmdTBB_Bunga
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From TBB_Bunga_Bulanan" & _
                                " Where Bunga>0" & _
                                " AND JT> @JT" & _
                                " AND Tgl_Buka<@Tgl_Buka" & _
                                " Order By No_Rek"
                .Parameters.AddWithValue("@JT", GetLastDayOfMonth(Date.Today.Date))
                .Parameters.AddWithValue("@Tgl_Buka", GetFirstDayOfMonth(Date.Today.Date))
            End With
            daTBB_Bunga = New SqlDataAdapter(cmdTBB_Bunga)
            ' Clearing first means a refresh replaces the previous load instead of adding its rows
            ' onto the old ones.
            dsTBB_Bunga.Clear()
            daTBB_Bunga.Fill(dsTBB_Bunga, "MDT_TBB_Bunga")
            CONN.Close()
            dtTBB_Bunga = dsTBB_Bunga.Tables("MDT_TBB_Bunga")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The binding goes through the data set's view manager with the table name as DataMember, so
    ''' the grid follows dsTBB_Bunga after each refill.
    ''' </summary>
    Sub DG_TBB_Bunga()
        With DG
            .DataSource = dsTBB_Bunga.DefaultViewManager
            .DataMember = "MDT_TBB_Bunga"
        End With
    End Sub
    ''' <summary>
    ''' The columns are addressed by position, so the query's column order must stay account number,
    ''' name, balance before interest, rate, interest, then a sixth column; only Tgl_Buka is found
    ''' by name.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 70
            .Columns(1).Width = 150
            With .Columns(2)
                .HeaderText = "Saldo Sebelum Bunga"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(3)
                .HeaderText = "Int"
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0.#0"
            End With
            With .Columns(4)
                .HeaderText = "Bunga"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .Width = 80
            End With
            .Columns("Tgl_Buka").Width = 80
        End With
    End Sub
    ''' <summary>
    ''' Uses the same filter as SELECT_TBB_Bunga so the total matches the grid rows. SUM returns one
    ''' row, and it is DBNull when nothing matches, which is shown as 0.
    ''' </summary>
    Sub SUM_DG()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select SUM([Bunga])From TBB_Bunga_Bulanan" & _
                                " WHERE Bunga>0" & _
                                " AND JT> @JT" & _
                                " AND Tgl_Buka<@Tgl_Buka"
            .Parameters.AddWithValue("@JT", GetLastDayOfMonth(Date.Today.Date))
            .Parameters.AddWithValue("@Tgl_Buka", GetFirstDayOfMonth(Date.Today.Date))
        End With
        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                If Reader.GetValue(0) Is DBNull.Value Then
                    txtBebanBunga.Text = Format(CDec(0), "###,##0")
                Else
                    txtBebanBunga.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                End If
            End While
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Sets the shared Posted flag from the Jurnal_Head row whose No_Trx equals Bulan. If no such
    ''' row exists, the loop never runs and Posted keeps whatever value it already had.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", Bulan)
        End With
        Try
            Reader = cmdJurnal_Head.ExecuteReader
            While Reader.Read
                Posted = Reader.GetBoolean(0)
            End While
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The following fields carry the current row's values from PROSES_Bunga into GET_NUM_TBB and
    ''' INSERT_TBB_Transaksi.
    ''' </summary>
    Dim TBB_NoTrx As String
    Dim strNoRek As String
    Dim strNama As String
    Dim Jumlah As Double
    Dim JID As String
    Dim Saldo_Lalu As Double
    Dim Saldo As Double
    ''' <summary>
    ''' Walks every row of dtTBB_Bunga. For each row it builds a new transaction number and then
    ''' inserts the credit, so the numbering query sees the row inserted just before. With no rows,
    ''' it only reports "No Data".
    ''' </summary>
    Sub PROSES_Bunga()
        Try
            If dtTBB_Bunga.Rows.Count > 0 Then
                Dim intRows As Integer
                intRows = dtTBB_Bunga.Rows.Count
                PB.Maximum = intRows
                PB.Value = 0
                lblRemaining.Text = intRows & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                ' Closing is blocked while the loop runs, because DoEvents lets clicks through
                ' between rows.
                btnTutup.Enabled = False
                Dim dr As DataRow

                For Each dr In dtTBB_Bunga.Rows
                    Application.DoEvents()
                    ' Indexes 0, 1, 2 and 4 are the account number, name, balance before interest
                    ' and interest, matching the grid's column layout.
                    strNoRek = dr(0)
                    strNama = dr(1)
                    Saldo_Lalu = dr(2)
                    Jumlah = dr(4)
                    ' Must run before INSERT_TBB_Transaksi, which uses the TBB_NoTrx value set
                    ' here.
                    GET_NUM_TBB()
                    INSERT_TBB_Transaksi()
                    PB.Value += 1
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    lblRemaining.Text = intRows - PB.Value & " Record Remaining"
                Next
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
                MsgBox("Penambahan Bunga Bulan " & Format(Date.Today.Date, "MMM yy") & " Sukses.", MsgBoxStyle.Information)
                With TBB_Transaksi_List
                    .Status_Transaksi = "Bunga"
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                    .btnRefresh.PerformClick()
                End With
                ' Logs the displayed total from SUM_DG rather than a sum computed during the loop.
                LOG("Insert", "Bunga TBJ", "Multi", txtBebanBunga.Text, "")
                Me.Close()
            Else
                MsgBox("No Data", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbNewLine & Err.Description)
            CONN.Close()
            Me.Cursor = Cursors.Default
            btnTutup.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Builds the next number as branch code, computer ID, yyMMdd and a zero-padded counter. It
    ''' reads the highest existing number with that prefix, so numbers continue from earlier runs on
    ''' the same day.
    ''' </summary>
    Sub GET_NUM_TBB()
        Dim strNOL As String
        Dim TotalCount As Integer
        Dim strNomer As String
        Dim strNum As String
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBB_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim result As Object = cmd.ExecuteScalar()
        ' With no number yet for today, MAX returns DBNull and the counter starts at 1.
        If result Is DBNull.Value Then
            TotalCount = 1
            strNum = 1
        Else
            ' The counter is taken as everything after the first eight characters. That only holds
            ' when the branch code, computer ID and six date digits together fill exactly eight
            ' characters.
            TotalCount = result.Remove(0, 8)
            TotalCount = TotalCount + 1
            strNum = TotalCount.ToString
        End If
        ' Pads the counter to four digits: 7 gives "0007" and 42 gives "0042". From 10000 upward,
        ' strNOL is left unset and adds nothing.
        Dim len As Integer = strNum.Length
        If len = 1 Then
            strNOL = "000"
        ElseIf len = 2 Then
            strNOL = "00"
        ElseIf len = 3 Then
            strNOL = "0"
        ElseIf len = 4 Then
            strNOL = ""
        End If
        strNum = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & strNOL & TotalCount.ToString
        TBB_NoTrx = strNum
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Bulan is set before the refresh so that later calls to CEK_Posted and the report code see
    ''' the current month.
    ''' </summary>
    Private Sub TBB_Bunga_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        Bulan = Format(Date.Today.Date, "yyyyMM")
        btnRefresh.PerformClick()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        lblDate.Text = Format(Date.Today.Date, "MMMM yy")
        SELECT_TBB_Bunga()
        DG_TBB_Bunga()
        FORMAT_DG()
        SUM_DG()
    End Sub
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Saving is allowed only where the Pusat setting is true. The button is disabled before
        ' the run so a second click cannot start it again.
        If My.Settings.Pusat = False Then
            MsgBox("Transaksi Bunga Tabungan Hanya Dapat Dilakukan Di Server Pusat.", MsgBoxStyle.Critical)
        Else
            btnSimpan.Enabled = False
            PROSES_Bunga()
        End If
    End Sub
    ''' <summary>
    ''' Writes one credit row. Debet is 0, Kredit is the interest, and Saldo is the earlier balance
    ''' plus the interest, for example 1,000,000 + 5,000 = 1,005,000. The VALUES list is positional,
    ''' so it must match the table's column order.
    ''' </summary>
    Sub INSERT_TBB_Transaksi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBB_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 4001)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            .Parameters.AddWithValue("@Saldo", Saldo_Lalu + Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Bunga T.Berjangka Bulan " & Format(Date.Today.Date, "MMM yy") & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO TBB_Transaksi VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            ' The run stops here and is not reported as a success.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' cryRpt must already be loaded, because each block looks up a named report parameter, adds
    ''' one discrete value and applies it. Debet and Kredit both take the grid total from
    ''' txtBebanBunga, and No_Trx and Jurnal_ID both take Bulan.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Refreshes Naper, Alamat and Telpon, which the first three parameters read.
        Call GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Date.Today.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Akun_Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.By_Bunga_SS
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtBebanBunga.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Akun_Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.Simpanan_Sukarela
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtBebanBunga.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        crParameterFieldLocation = crParameterFieldDefinitions("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone into shared fields. If there are several rows, the
    ''' last one wins. On any error all three become "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
    Private Sub btnPrint_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click opens the print menu at the pointer position inside the button.
            ContextMenu.Show(btnPrint, e.Location)
        End If
    End Sub
    Private Sub CetakLaporanBebanBungaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakLaporanBebanBungaToolStripMenuItem.Click
        ' ReportType is set before Reports_General is shown.
        ReportType = "TBB Bunga Bulanan"
        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub CetakBuktiMemorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakBuktiMemorialToolStripMenuItem.Click
        Call GET_System()
        ' Closing the previously loaded report first lets the same cryRpt object be reused for
        ' each printout.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptTBB_BM.rpt")
        GET_PARAMETER()
        CrDBLogin()
        CR.ReportSource = cryRpt
        ' Prints one copy straight to the default printer. CR only receives the report as its
        ' source.
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub
    ''' <summary>
    ''' Runs only after a Yes answer and a CEK_Posted check. When Posted is false, it clears only
    ''' the grid binding and the total display and issues no database command.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Msg = MsgBox("Transaksi ini akan membatalkan bunga bulan ini ke semua nasabah tabungan. Apakah akan dilanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            CEK_Posted()
            If Posted = False Then
                With DG
                    .DataSource = Nothing
                End With
                txtBebanBunga.Text = 0
                MsgBox("Pembatalan transaksi sukses.", MsgBoxStyle.Information)
            Else
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            End If
        End If
    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
