' Shows general-ledger detail rows for a date range in a grid, either as the full journal with
' debit and credit totals or filtered by a search keyword, depending on the shared Jurnal_Type
' value. The refresh button drives the flow: it picks the query text into strSQLDetail,
' SELECT_Jurnal_Detail fills dsJurnal and dtJurnal, DG binds and formats the grid, and in journal
' mode SUM_DEBET and SUM_KREDIT fill the total boxes. The print and recap buttons hand the current
' view on to other forms.
Imports System.Data.SqlClient
Imports System.Math

Public Class Jurnal_Umum

    ''' <summary>
    ''' Query text chosen by btnRefresh_Click for the current mode; SELECT_Jurnal_Detail runs
    ''' whatever is here, so it must be set before that call.
    ''' </summary>
    Dim strSQLDetail As String


    Sub SELECT_Jurnal_Detail()
        cmdJurnal = New SqlCommand
        With cmdJurnal
            Try
                .Connection = CONN.Open
                .Parameters.Clear()
                ' Dates go to the query as the pickers' Value dates, not as their display
                ' text.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .Parameters.AddWithValue("@Keyword", txtKeyword.Text)
                .CommandText = strSQLDetail
                daJurnal = New SqlDataAdapter(cmdJurnal)
                ' Clearing first keeps rows from an earlier refresh from piling up in MDT_Jurnal,
                ' since Fill adds to an existing table.
                dsJurnal.Clear()
                daJurnal.Fill(dsJurnal, "MDT_Jurnal")
                dtJurnal = dsJurnal.Tables("MDT_Jurnal")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                dsJurnal.Clear()
                dtJurnal = Nothing
            End Try
            ' Outside the Try, so the connection is closed after both success and error.
            CONN.Close()
        End With
    End Sub


    ''' <summary>
    ''' Binds through the dataset's view manager plus the table name, so the grid follows whatever
    ''' the last Fill loaded; binding errors are swallowed before the column layout is applied.
    ''' </summary>
    Sub DG()
        With DGJurnal
            Try
                .DataSource = dsJurnal.DefaultViewManager
                .DataMember = "MDT_Jurnal"
            Catch
            End Try
        End With
        FORMAT_DG()
        FORMAT_DG()
    End Sub


    ''' <summary>
    ''' Formatting is by column position, so it depends on the column order of QJurnal_Detail; if
    ''' the result has fewer than eight columns, the exception ends formatting at the first missing
    ''' index.
    ''' </summary>
    Sub FORMAT_DG()
        With DGJurnal
            Try
                With .Columns(0)
                    .Width = 80
                End With
                With .Columns(1)
                    .Width = 70
                End With
                With .Columns(2)
                    .Visible = False
                End With
                With .Columns(3)
                    .Width = 70
                End With
                With .Columns(4)
                    .Width = 200
                End With
                With .Columns(5)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' With this pattern, 1234.5 shows as 1,234.50 and 0 as 0.00, using the
                    ' culture's separators.
                    .DefaultCellStyle.Format = "###,##0.#0"
                End With
                With .Columns(6)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0.#0"
                End With
                With .Columns(7)
                    .Width = 240
                End With
            Catch
            End Try
        End With
    End Sub


    ''' <summary>
    ''' Sums the Jurnal_Detail table for the same dates, ignoring any keyword. If no rows fall in
    ''' the range, SUM gives NULL, CDec then throws, and the Catch shows 0.
    ''' </summary>
    Sub SUM_DEBET()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Reader = cmdSumJurnal.ExecuteReader
        txtSumDebet.Clear()
        Try
            While Reader.Read = True
                txtSumDebet.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
            End While
        Catch
            txtSumDebet.Text = 0
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Same as SUM_DEBET but for the Kredit column, filling txtSumKredit.
    ''' </summary>
    Sub SUM_KREDIT()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Reader = cmdSumJurnal.ExecuteReader
        txtSumKredit.Clear()
        Try
            While Reader.Read = True
                txtSumKredit.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
            End While
        Catch
            txtSumKredit.Text = 0
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Journal mode always loads, binds and totals. Search mode needs a non-empty keyword, and it
    ''' rebinds only when rows come back. With zero rows it reports that nothing was found. After a
    ''' failed query it stays silent, because the error was already shown.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Select Case Jurnal_Type
            Case "Jurnal Umum"
                strSQLDetail = "Select * From QJurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai Order By No_Trx"
                SELECT_Jurnal_Detail()
                DG()
                SUM_DEBET()
                SUM_KREDIT()
            Case "Pencarian Transaksi"
                ' A keyword such as kas matches a row if any of the five columns contains it,
                ' Debet and Kredit included. Results are ordered by No_Trx, then Idx.
                strSQLDetail = "Select * From QJurnal_Detail Where Tanggal BETWEEN @Dari AND @Sampai And (KodeAkun Like '%' + @Keyword + '%' Or NamaAkun Like '%' + @Keyword + '%' Or Debet Like '%' + @Keyword + '%' Or Kredit Like '%' + @Keyword + '%' Or Keterangan Like '%' + @Keyword + '%') Order By No_Trx Asc,Idx Asc"
                If txtKeyword.Text <> "" Then
                    SELECT_Jurnal_Detail()
                    If dtJurnal IsNot Nothing AndAlso dtJurnal.Rows.Count > 0 Then
                        DG()
                    ElseIf dtJurnal IsNot Nothing Then
                        MsgBox("Transaksi Yang Mengandung Kata " & txtKeyword.Text & " Tidak Ditemukan", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox("Masukkan Kata Kunci Pencarian", MsgBoxStyle.Information)
                    txtKeyword.Select()
                End If
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A theme name not listed here leaves the designer's background in place. Search mode hides
    ''' grpSub; that mode never runs SUM_DEBET or SUM_KREDIT.
    ''' </summary>
    Private Sub Jurnal_Umum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        Select Case Jurnal_Type
            Case "Jurnal Umum"
                grpSearch.Visible = False
            Case "Pencarian Transaksi"
                grpSub.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' ReportType is set before Report is shown. In Basic mode, Report opens as a standalone window
    ''' rather than an MDI child.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If DGJurnal.RowCount > 0 Then
            ReportType = "Jurnal Umum"
            With Report
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        Else
            MsgBox("Tidak Ada Data Untuk Dicetak.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' The date text is copied across before PerformClick, so the recap form's refresh queries the
    ''' same range as this form.
    ''' </summary>
    Private Sub btnRekap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRekap.Click
        With Jurnal_Umum_Rekap
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .dtDari.Text = dtDari.Text
            .dtSampai.Text = dtSampai.Text
            .btnRefresh.PerformClick()
        End With
    End Sub

End Class
