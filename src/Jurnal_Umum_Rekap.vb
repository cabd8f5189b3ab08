' Rebuilds two staging tables from unposted journal lines, then shows the debit and credit sums
' for each account between two chosen dates, with grand totals. A refresh runs the steps in a
' fixed order: it empties both staging tables and refills them by date. It then runs the grouped
' query into the shared dataset, binds that to the grid, and reads the two totals into text boxes.
' Each step takes its connection from CONN.Open and calls CONN.Close before the next step opens it
' again. Printing hands a report type to the report form.
Imports System.Data.SqlClient
Imports System.Reflection


Public Class Jurnal_Umum_Rekap

    ''' <summary>
    ''' Command text for SELECT_Jurnal_Detail, which must be assigned first; btnRefresh_Click sets
    ''' it to the grouped per-account query.
    ''' </summary>
    Dim strSQLDetail As String


#Region "SQL Command"
    ''' <summary>
    ''' Runs strSQLDetail with the two dates and fills table MDT_Jurnal_Rekap of dsJurnal_Rekap,
    ''' which the grid binds to. Any error is shown in a message box, and the connection is closed
    ''' whether or not the fill worked.
    ''' </summary>
    Sub SELECT_Jurnal_Detail()
        cmdJurnal_Rekap = New SqlCommand
        With cmdJurnal_Rekap
            Try
                .Connection = CONN.Open
                .Parameters.Clear()
                ' Passing only the date part drops the picker's time of day, so both bounds are
                ' whole dates.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .CommandText = strSQLDetail
                daJurnal_Rekap = New SqlDataAdapter(cmdJurnal_Rekap)
                ' Clearing the dataset before Fill makes each refresh replace the earlier rows
                ' instead of adding to them.
                dsJurnal_Rekap.Clear()
                daJurnal_Rekap.Fill(dsJurnal_Rekap, "MDT_Jurnal_Rekap")
                dtJurnal_Rekap = dsJurnal_Rekap.Tables("MDT_Jurnal_Rekap")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CONN.Close()
        End With
    End Sub
#End Region


#Region "Tampil Data"
    ''' <summary>
    ''' Binds the grid through the dataset's view manager and table name. A binding error is
    ''' ignored, and column formatting still runs.
    ''' </summary>
    Sub DG()
        With DGJurnal
            Try
                .DataSource = dsJurnal_Rekap.DefaultViewManager
                .DataMember = "MDT_Jurnal_Rekap"
                .Refresh()
            Catch
            End Try
        End With
        FORMAT_DG()
        FORMAT_DG()
    End Sub


    ''' <summary>
    ''' Column indexes follow the order of strSQLDetail: account code, account name, debit sum,
    ''' credit sum. If a column is missing, the exception ends the remaining formatting silently.
    ''' </summary>
    Sub FORMAT_DG()
        With DGJurnal
            Try
                With .Columns(0)
                    .Width = 80
                End With

                With .Columns(1)
                    .Width = 200
                End With

                With .Columns(2)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' With this format, 1234567.5 shows as 1,234,567.50 and 0 shows as 0.00.
                    .DefaultCellStyle.Format = "###,##0.#0"
                End With

                With .Columns(3)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0.#0"
                End With

            Catch
            End Try
        End With
    End Sub
  

    ''' <summary>
    ''' Reads the single-row debit sum for the date range straight from Jurnal_Detail, not from the
    ''' view the grid uses.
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
            While Reader.Read
                ' When no line falls in the range, SUM returns NULL. CDec then throws, and the
                ' Catch writes 0 instead. A sum of 2500 shows as 2,500.00.
                txtSumDebet.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
            End While
        Catch
            txtSumDebet.Text = 0
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Same as SUM_DEBET, but for the Kredit column and txtSumKredit.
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
            While Reader.Read
                txtSumKredit.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
            End While
        Catch
            txtSumKredit.Text = 0
        End Try
        CONN.Close()
    End Sub
#End Region

#Region "DELETE DATA"
    ''' <summary>
    ''' Deletes every row of Jurnal_PI whatever the dates, so the table holds only what the next
    ''' copy inserts. The message on failure names the method.
    ''' </summary>
    Sub DEL_PI()
        Dim cmdDelete As New SqlCommand
        With cmdDelete
            .Connection = CONN.Open()
            .CommandText = "DELETE FROM Jurnal_PI "
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Empties Jurnal_PA in the same way, before COPY_PA refills it.
    ''' </summary>
    Sub DEL_PA()
        Dim cmdDelete As New SqlCommand
        With cmdDelete
            .Connection = CONN.Open()
            .CommandText = "DELETE FROM Jurnal_PA "
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copies unposted lines (Posted=0) dated within the range, inclusive at both ends, into
    ''' Jurnal_PI.
    ''' </summary>
    Sub COPY_PI()
        Dim cmdDelete As New SqlCommand
        With cmdDelete
            .Connection = CONN.Open()
            .CommandText = "Insert Into Jurnal_PI (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)" _
            + "SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies unposted lines dated strictly after the end date into Jurnal_PA. There is no lower
    ''' bound, so every later unposted line is included.
    ''' </summary>
    Sub COPY_PA()
        Dim cmdDelete As New SqlCommand
        With cmdDelete
            .Connection = CONN.Open()
            .CommandText = "Insert Into Jurnal_PA (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)" _
            + "SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
#End Region

    ''' <summary>
    ''' The deletes come before the copies so the staging tables hold only this run's rows. The
    ''' query text is set before SELECT_Jurnal_Detail uses it, and the grid is bound only after the
    ''' fill.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        DEL_PA()
        DEL_PI()
        COPY_PA()
        COPY_PI()
        strSQLDetail = "SELECT KodeAkun,NamaAkun, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit FROM QJurnal_Detail WHERE Tanggal Between @Dari AND @Sampai GROUP BY KodeAkun, NamaAkun ORDER BY KodeAkun"
        SELECT_Jurnal_Detail()
        DG()
        SUM_DEBET()
        SUM_KREDIT()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the saved colour and theme. "Green Doted" tiles its image, and the other images
    ''' stretch. A theme name not listed here leaves the background as it was.
    ''' </summary>
    Private Sub Jurnal_Umum_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the report only when the grid has rows, after setting the shared ReportType to "Rekap
    ''' Jurnal".
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        If DGJurnal.RowCount > 0 Then
            ReportType = "Rekap Jurnal"
            Dim Report As Report = My.Forms.Report
            ' In "Basic" mode the report opens as a separate window; in any other mode it becomes
            ' a child of the MDI parent.
            If Mode = "Basic" Then
            Else
                Report.MdiParent = My.Forms.MDI_Parent
            End If
            Report.Show()
            Report.Focus()
        Else
            MsgBox("Tidak Ada Data Untuk Dicetak.", vbInformation)
        End If
    End Sub
End Class
