' Drives an accounting report screen. Refresh rebuilds the Jurnal_PI and Jurnal_PA work tables
' from unposted Jurnal_Detail lines around the chosen date range, then reads the profit/loss,
' asset and liability totals from the rpt_ sources. Preview checks that saved comparative
' snapshots exist, copies them into staging tables and opens the Report form for the selected
' option. The two Save buttons run book closing through other forms and store monthly or yearly
' snapshots keyed by period. Preview and Save are enabled only after Refresh has run, and any
' change to either date picker disables them again. All database work goes through the shared CONN
' object and Reader, and results pass between methods through form fields such as RL, Passiva and
' the CEK flags.
Imports System.Windows.Forms.Form
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ExcelLibrary.SpreadSheet
Imports GemBox.Document
Imports GemBox.Document.Tables
Imports System.IO

Public Class Report_Accounting
    ''' <summary>
    ''' Summed Saldo of rpt_Neraca_LR, set by SUM_RL during Refresh. SUM_Passiva adds it to the
    ''' liability side, and both Save handlers store it as the Saldo of account 2231015000.
    ''' </summary>
    Public RL As Double
    ''' <summary>
    ''' Each numbered pair records whether a saved snapshot exists for the first and second
    ''' comparative period. The CEK_ methods set them and btnPreview_Click reads them right after.
    ''' The NRB, LRB and AKB flags refer to tables keyed by Bulan; the NRT, LRT and AKT flags refer
    ''' to tables keyed by Tahun.
    ''' </summary>
    Dim NRB1 As Boolean = False
    Dim NRB2 As Boolean = False

    Dim LRB1 As Boolean = False
    Dim LRB2 As Boolean = False

    Dim AKB1 As Boolean = False
    Dim AKB2 As Boolean = False

    Dim NRT1 As Boolean = False
    Dim NRT2 As Boolean = False

    Dim LRT1 As Boolean = False
    Dim LRT2 As Boolean = False

    Dim AKT1 As Boolean = False
    Dim AKT2 As Boolean = False

    ''' <summary>
    ''' Set by CEK_PE: True when the PE table has a row for the year of dtSampai.
    ''' </summary>
    Dim PE As Boolean = False

    ''' <summary>
    ''' Totals filled during Refresh: Aktiva by SUM_Aktiva, Passiva by SUM_Passiva (which already
    ''' includes RL), and Pendapatan and Biaya by Laba_Berjalan.
    ''' </summary>
    Public Aktiva, Passiva, Pendapatan, Biaya As Double
    ''' <summary>
    ''' Set on Refresh from dtSampai formatted as MMyyyy and converted to Integer, so the leading
    ''' zero of months before October is lost: month 07 of 2023 gives the text 072023 and the value
    ''' 72023.
    ''' </summary>
    Public Periode As Integer

    ''' <summary>
    ''' Empties Jurnal_PI so that COPY_PI, which only appends, does not add the same journal lines a
    ''' second time when Refresh is pressed again. On a query error the message names this method
    ''' and the connection is closed.
    ''' </summary>
    Public Sub DEL_PI()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE FROM Jurnal_PI "
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch X As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Empties Jurnal_PA before COPY_PA appends to it. It runs ahead of the copy in Refresh for the
    ''' same reason as DEL_PI.
    ''' </summary>
    Public Sub DEL_PA()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE FROM Jurnal_PA "
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch X As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies only unposted lines (Posted=0) dated within Dari..Sampai. The dates are sent as the
    ''' pickers' date values.
    ''' </summary>
    Public Sub COPY_PI()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            ' BETWEEN includes both ends, so lines dated on Dari or on Sampai belong here. COPY_PA
            ' takes only dates strictly after Sampai, so no line lands in both tables. Lines dated
            ' before Dari land in neither.
            .CommandText = "Insert Into Jurnal_PI (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, " & _
                "Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch X As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies unposted lines dated after the end of the range into Jurnal_PA, the counterpart of
    ''' COPY_PI. Only dtSampai is passed, so the start date has no effect on this table.
    ''' </summary>
    Public Sub COPY_PA()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Insert Into Jurnal_PA (No_Trx,Tanggal,Idx,KodeAkun,Debet,Kredit)SELECT No_Trx,Tanggal,Idx, KodeAkun,Debet, " & _
               "Kredit FROM Jurnal_Detail WHERE Posted=0 And Tanggal> @Sampai"
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch X As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Reads the summed Saldo of rpt_Neraca_LR into RL. The aggregate query returns a single row,
    ''' so the loop assigns once, and only column 1 is taken. When the source has no rows, SUM
    ''' yields NULL; converting that DBNull to Double raises an exception, and the handler then sets
    ''' RL to 0. Refresh must call this before SUM_Passiva.
    ''' </summary>
    Public Sub SUM_RL()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_LR"
        End With
        Try
            Reader = CMD.ExecuteReader
            Do While Reader.Read
                RL = Reader.GetValue(1)
            Loop
        Catch X As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
            RL = 0
        End Try
        CONN.Close()

    End Sub

    ''' <summary>
    ''' Reads two totals from rpt_Neraca_LR. Pendapatan is the Saldo sum of rows with CID 4; Biaya
    ''' is the Saldo sum of rows with CID 5 with its sign flipped, so a sum of -300 gives Biaya 300.
    ''' ISNULL turns an empty set into 0, so missing rows are not an error here. If a query fails,
    ''' that field keeps the value from the previous Refresh.
    ''' </summary>
    Public Sub Laba_Berjalan()
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                .CommandText = "SELECT ISNULL(SUM(Saldo),0) FROM rpt_Neraca_LR WHERE CID=4"
            End With
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                Pendapatan = Reader.GetValue(0)
            Else
                Pendapatan = 0
            End If
        Catch X As Exception
            MsgBox("ERROR READ Pendapatan " & X.Message, MsgBoxStyle.Critical)
        End Try

        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                .CommandText = "SELECT ISNULL(SUM(Saldo),0) FROM rpt_Neraca_LR WHERE CID=5"
            End With
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                Biaya = Reader.GetValue(0) * -1
            Else
                Biaya = 0
            End If
        Catch X As Exception
            MsgBox("ERROR READ Biaya " & X.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as SUM_RL over rpt_Neraca_Aktiva: Aktiva gets the summed Saldo, or 0 when the
    ''' query fails or the sum is NULL.
    ''' </summary>
    Public Sub SUM_Aktiva()

        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_Aktiva"
        End With
        Try
            Reader = CMD.ExecuteReader
            Do While Reader.Read
                Aktiva = Reader.GetValue(1)
            Loop
        Catch X As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
            Aktiva = 0
        End Try
        CONN.Close()

    End Sub

    ''' <summary>
    ''' Sums Saldo from rpt_Neraca_Pasiva and adds RL, so the liability side includes the current
    ''' result: a sum of 1,000 with RL of 150 gives Passiva 1,150. It reads RL as last set, which is
    ''' why Refresh calls SUM_RL first. If the query fails, Passiva becomes 0 without RL.
    ''' </summary>
    Public Sub SUM_Passiva()

        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select Sum(Saldo_Awal),Sum(Saldo) From rpt_Neraca_Pasiva"
        End With
        Try
            Reader = CMD.ExecuteReader
            Do While Reader.Read
                Passiva = Reader.GetValue(1) + RL
            Loop
        Catch X As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
            Passiva = 0
        End Try
        CONN.Close()

    End Sub

    ''' <summary>
    ''' Sets NRB1 to whether R_NRB holds any row for the first comparative month. The key is the
    ''' year text followed by the two-digit month text, so year 2023 and month 07 give 202307. This
    ''' is the same form btnSaveBulanan_Click writes into Bulan.
    ''' </summary>
    Public Sub CEK_NRB1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_NRB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun1.Text & cboBulan1.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            NRB1 = True
        Else
            NRB1 = False

        End If
    End Sub

    ''' <summary>
    ''' Same check as CEK_NRB1 for the second comparative month, taken from cboTahun2 and cboBulan2.
    ''' </summary>
    Public Sub CEK_NRB2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_NRB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun2.Text & cboBulan2.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            NRB2 = True
        Else
            NRB2 = False

        End If
    End Sub

    ''' <summary>
    ''' Checks R_LRB for the first comparative month, using the same year-and-month key as CEK_NRB1,
    ''' and stores the result in LRB1.
    ''' </summary>
    Public Sub CEK_LRB1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_LRB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun1.Text & cboBulan1.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            LRB1 = True
        Else
            LRB1 = False

        End If
    End Sub

    ''' <summary>
    ''' Second-month counterpart of CEK_LRB1, reading cboTahun2 and cboBulan2 into the key.
    ''' </summary>
    Public Sub CEK_LRB2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_LRB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun2.Text & cboBulan2.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            LRB2 = True
        Else
            LRB2 = False

        End If
    End Sub

    ''' <summary>
    ''' Checks R_AKB for the first comparative month with the year-and-month key and stores the
    ''' result in AKB1.
    ''' </summary>
    Public Sub CEK_AKB1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_AKB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun1.Text & cboBulan1.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            AKB1 = True
        Else
            AKB1 = False

        End If
    End Sub

    ''' <summary>
    ''' Second-month counterpart of CEK_AKB1, reading cboTahun2 and cboBulan2.
    ''' </summary>
    Public Sub CEK_AKB2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_AKB WHERE Bulan=@Bulan"
            .Parameters.AddWithValue("@Bulan", cboTahun2.Text & cboBulan2.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            AKB2 = True
        Else
            AKB2 = False

        End If
    End Sub

    ''' <summary>
    ''' Yearly check: NRT1 becomes True when R_NRT has a row whose Tahun equals the cboTahun3 text.
    ''' This is the same form btnSaveTahunan_Click stamps from cboTKT.
    ''' </summary>
    Public Sub CEK_NRT1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_NRT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun3.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            NRT1 = True
        Else
            NRT1 = False

        End If
    End Sub

    ''' <summary>
    ''' Same yearly check against cboTahun4, the second comparative year, with the result in NRT2.
    ''' </summary>
    Public Sub CEK_NRT2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_NRT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun4.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            NRT2 = True
        Else
            NRT2 = False

        End If
    End Sub

    ''' <summary>
    ''' Yearly R_LRT check for the cboTahun3 year, with the result in LRT1.
    ''' </summary>
    Public Sub CEK_LRT1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_LRT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun3.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            LRT1 = True
        Else
            LRT1 = False

        End If
    End Sub

    ''' <summary>
    ''' Yearly R_LRT check for the cboTahun4 year, with the result in LRT2.
    ''' </summary>
    Public Sub CEK_LRT2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_LRT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun4.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            LRT2 = True
        Else
            LRT2 = False

        End If
    End Sub

    ''' <summary>
    ''' Yearly R_AKT check for cboTahun3. R_AKT rows are written by btnSaveTahunan_Click from
    ''' rpt_A_Kas for the year it saves.
    ''' </summary>
    Public Sub CEK_AKT1()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_AKT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun3.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            AKT1 = True
        Else
            AKT1 = False

        End If
    End Sub

    ''' <summary>
    ''' Yearly R_AKT check for the cboTahun4 year, with the result in AKT2.
    ''' </summary>
    Public Sub CEK_AKT2()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM R_AKT WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", cboTahun4.Text)
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            AKT2 = True
        Else
            AKT2 = False

        End If
    End Sub

    ''' <summary>
    ''' Sets PE to whether the PE table has a row for the four-digit year of dtSampai. The year
    ''' comes from the end of the Refresh range, not from the comparative year boxes.
    ''' </summary>
    Public Sub CEK_PE()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM PE WHERE Tahun=@Tahun"
            .Parameters.AddWithValue("@Tahun", Format(dtSampai.Value.Date, "yyyy"))
        End With
        Reader = CMD.ExecuteReader
        If Reader.Read Then
            PE = True
        Else
            PE = False

        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the working data in a fixed order: both work tables are emptied before being
    ''' refilled, and SUM_RL runs before SUM_Passiva because Passiva adds RL. Query errors caught
    ''' inside these methods are reported by message and do not stop the sequence, so later totals
    ''' are computed from whatever the earlier steps left. Enabling Preview and the two Save buttons
    ''' at the end is what unlocks the other actions.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Periode = Format(dtSampai.Value.Date, "MMyyyy")
        Progress.Value = 0

        DEL_PA()
        Progress.Value += 25
        DEL_PI()
        Progress.Value += 25
        COPY_PA()
        Progress.Value += 25
        COPY_PI()
        Progress.Value += 25
        SUM_RL()
        Progress.Value += 25
        SUM_Aktiva()
        Progress.Value += 25
        SUM_Passiva()
        Progress.Value += 25
        Laba_Berjalan()

        btnPreview.Enabled = True
        btnSaveBulanan.Enabled = True
        btnSaveTahunan.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the theme background chosen in settings, defaults the Refresh range to the current
    ''' year, and fills every period combo with its default selection.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        BackColor = My.Settings.FormColour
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
        ' Setting the pickers fires their ValueChanged handlers, which disable the same buttons
        ' that the lines below disable explicitly.
        dtDari.Value = GetFirstDayOfYear(Today)
        dtSampai.Value = GetLastDayOfYear(Today)
        ' Tahun and Bulan hold the current year and month. The combos below and the year check in
        ' btnSaveTahunan_Click read them.
        Tahun = Date.Today.Year()
        Bulan = Date.Today.Month()

        btnPreview.Enabled = False
        btnSaveBulanan.Enabled = False
        btnSaveTahunan.Enabled = False

        With cboBulan1
            cboBulan1.Items.Clear()
            For I = 1 To 12
                cboBulan1.Items.Add(I.ToString.PadLeft(2, "0"))
            Next
            ' In January the first comparative month becomes 12, and cboTahun1 below takes the
            ' previous year.
            If Bulan = 1 Then
                .Text = 12
            Else
                .Text = CStr(Bulan - 1).PadLeft(2, "0")
            End If
        End With
        With cboTahun1
            cboTahun1.Items.Clear()
            ' Each year combo lists the 41 years from 20 before to 20 after the current year.
            For I = Tahun - 20 To Tahun + 20
                cboTahun1.Items.Add(I)
            Next
            .Text = If(Bulan = 1, Tahun - 1, Tahun)
        End With

        With cboBulan2
            cboBulan2.Items.Clear()
            For I = 1 To 12
                cboBulan2.Items.Add(I.ToString.PadLeft(2, "0"))
            Next
            ' The second comparative month defaults to the current month, while the first box
            ' holds the previous month. For month 1 the comparison is 12 of last year against 01
            ' of this year.
            .Text = CStr(Bulan).PadLeft(2, "0")
        End With
        With cboTahun2
            cboTahun2.Items.Clear()
            For I = Tahun - 20 To Tahun + 20
                cboTahun2.Items.Add(I)
            Next
            .Text = Tahun
        End With

        With cboTahun3
            cboTahun3.Items.Clear()
            For I = Tahun - 20 To Tahun + 20
                cboTahun3.Items.Add(I)
            Next
            ' The yearly comparison defaults to last year in cboTahun3 against this year in
            ' cboTahun4.
            .Text = Tahun - 1
        End With
        With cboTahun4
            cboTahun4.Items.Clear()
            For I = Tahun - 20 To Tahun + 20
                cboTahun4.Items.Add(I)
            Next
            .Text = Tahun
        End With

        ' cboBKB and cboTKB choose the month and year that btnSaveBulanan_Click saves, defaulting
        ' to the current month. cboTKT chooses the year for btnSaveTahunan_Click.
        With cboBKB
            cboBKB.Items.Clear()
            For I = 1 To 12
                cboBKB.Items.Add(I.ToString.PadLeft(2, "0"))
            Next
            .Text = CStr(Bulan).PadLeft(2, "0")
        End With
        With cboTKB
            cboTKB.Items.Clear()
            For I = Tahun - 20 To Tahun + 20
                cboTKB.Items.Add(I)
            Next
            .Text = Tahun
        End With
        With cboTKT
            cboTKT.Items.Clear()
            For I = Tahun - 20 To Tahun + 20
                cboTKT.Items.Add(I)
            Next
            .Text = Tahun
        End With

    End Sub

    ''' <summary>
    ''' Sets ReportType from the checked option and then shows the Report form. The comparative
    ''' options first confirm that both periods have a saved snapshot and stop with a message if
    ''' either is missing. They then copy the two periods into the numbered tables, such as R_NRB1
    ''' and R_NRB2, replacing their previous contents. The PE and RAT options can leave early
    ''' without showing Report.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        If rdoNRB.Checked = True Then
            CEK_NRB1()
            CEK_NRB2()
            If NRB1 = False Then
                MsgBox("Neraca Bulan " & cboBulan1.Text & " Tahun " & cboTahun1.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If NRB2 = False Then
                MsgBox("Neraca Bulan " & cboBulan2.Text & " Tahun " & cboTahun2.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            ' One command carries both parameters through all four statements. Each target table
            ' is emptied before its insert, so it holds only the chosen period's rows.
            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Bulan1", cboTahun1.Text & cboBulan1.Text)
                .Parameters.AddWithValue("@Bulan2", cboTahun2.Text & cboBulan2.Text)

                .CommandText = "DELETE FROM R_NRB1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRB1 SELECT * FROM R_NRB WHERE Bulan=@Bulan1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_NRB2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRB2 SELECT * FROM R_NRB WHERE Bulan=@Bulan2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ' ReportType is set only after both snapshots are staged; an early Exit Sub leaves it
            ' unchanged and shows no report.
            ReportType = "Neraca NRB"
        End If

        If rdoLRB.Checked = True Then
            CEK_LRB1()
            CEK_LRB2()
            If LRB1 = False Then
                MsgBox("Rugi Laba Bulan " & cboBulan1.Text & " Tahun " & cboTahun1.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If LRB2 = False Then
                MsgBox("Rugi Laba Bulan " & cboBulan2.Text & " Tahun " & cboTahun2.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Bulan1", cboTahun1.Text & cboBulan1.Text)
                .Parameters.AddWithValue("@Bulan2", cboTahun2.Text & cboBulan2.Text)

                .CommandText = "DELETE FROM R_LRB1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LRB1 SELECT * FROM R_LRB WHERE Bulan=@Bulan1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_LRB2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LRB2 SELECT * FROM R_LRB WHERE Bulan=@Bulan2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ReportType = "Neraca LRB"
        End If

        If rdoAKB.Checked = True Then
            CEK_AKB1()
            CEK_AKB2()
            If AKB1 = False Then
                MsgBox("Neraca Bulan " & cboBulan1.Text & " Tahun " & cboTahun1.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If AKB2 = False Then
                MsgBox("Neraca Bulan " & cboBulan2.Text & " Tahun " & cboTahun2.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Bulan1", cboTahun1.Text & cboBulan1.Text)
                .Parameters.AddWithValue("@Bulan2", cboTahun2.Text & cboBulan2.Text)

                .CommandText = "DELETE FROM R_AKB1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_AKB1 SELECT * FROM R_AKB WHERE Bulan=@Bulan1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_AKB2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_AKB2 SELECT * FROM R_AKB WHERE Bulan=@Bulan2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ReportType = "Neraca AKB"
        End If

        ' Yearly comparative options use cboTahun3 and cboTahun4 instead of the month boxes, but
        ' otherwise follow the same check-then-copy pattern.
        If rdoNRT.Checked = True Then
            CEK_NRT1()
            CEK_NRT2()
            If NRT1 = False Then
                MsgBox("Neraca Tahun " & cboTahun3.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If NRT2 = False Then
                MsgBox("Neraca Tahun " & cboTahun4.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Tahun1", cboTahun3.Text)
                .Parameters.AddWithValue("@Tahun2", cboTahun4.Text)

                .CommandText = "DELETE FROM R_NRT1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRT1 SELECT * FROM R_NRT WHERE Tahun=@Tahun1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_NRT2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRT2 SELECT * FROM R_NRT WHERE Tahun=@Tahun2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ReportType = "Neraca NRT"
        End If

        If rdoLRT.Checked = True Then
            CEK_LRT1()
            CEK_LRT2()
            If LRT1 = False Then
                MsgBox("Rugi Laba Tahun " & cboTahun3.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If LRT2 = False Then
                MsgBox("Rugi Laba Tahun " & cboTahun4.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Tahun1", cboTahun3.Text)
                .Parameters.AddWithValue("@Tahun2", cboTahun4.Text)

                .CommandText = "DELETE FROM R_LRT1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LRT1 SELECT * FROM R_LRT WHERE Tahun=@Tahun1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_LRT2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LRT2 SELECT * FROM R_LRT WHERE Tahun=@Tahun2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ReportType = "Neraca LRT"
        End If

        If rdoAKT.Checked = True Then
            CEK_AKT1()
            CEK_AKT2()
            If AKT1 = False Then
                MsgBox("Neraca Tahun " & cboTahun3.Text & " Belum Disimpan Sebagai Nilai Komparatif.", 64, Nothing)
                Exit Sub
            End If
            If AKT2 = False Then
                MsgBox("Neraca Tahun " & cboTahun4.Text & " Belum Disimpan Sebagai Nilai Komparatif &", 64, Nothing)
                Exit Sub
            End If

            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Tahun1", cboTahun3.Text)
                .Parameters.AddWithValue("@Tahun2", cboTahun4.Text)

                .CommandText = "DELETE FROM R_AKT1"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_AKT1 SELECT * FROM R_AKT WHERE Tahun=@Tahun1"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_AKT2"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_AKT2 SELECT * FROM R_AKT WHERE Tahun=@Tahun2"
                .ExecuteNonQuery()
                CONN.Close()

            End With


            ReportType = "Neraca AKT"
        End If

        ' These options need no snapshot check and only record ReportType.
        If rdoNS.Checked = True Then
            ReportType = "Neraca Saldo"
        End If

        If rdoNL.Checked = True Then
            ReportType = "Neraca Lajur"
        End If

        If rdoNH.Checked = True Then
            ReportType = "Neraca Horizontal"
        End If

        If rdoNV.Checked = True Then
            ReportType = "Neraca Vertical"
        End If

        If rdoRL.Checked = True Then
            ReportType = "Rugi Laba"
        End If

        If rdoRL_Chart.Checked = True Then
            ReportType = "Chart Rugi Laba"
        End If

        If rdoBB.Checked = True Then
            ReportType = "Buku Besar Gabungan"
        End If

        If rdoKesehatan.Checked = True Then
            ReportType = "Kesehatan"
        End If

        ' When no PE row exists for the year of dtSampai, the setup form opens instead, so the
        ' data can be entered before the report is previewed.
        If rdoPE.Checked = True Then
            CEK_PE()
            If PE = False Then
                MsgBox("Promosi Ekonomi Tahun " & Format(dtSampai.Value.Date, "yyyy") & " Belum Disimpan Sebagai Data Permanen.", 64, Nothing)

                With Promosi_Ekonomi
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With

                Exit Sub
            End If
            ReportType = "Promosi Ekonomi"
        End If

        ' RAT produces a Word file through LaporanRAT rather than a report window, so the handler
        ' leaves before the Report form is shown.
        If rdoRAT.Checked = True Then
            LaporanRAT()
            Exit Sub
        End If

        ' Report opens as a child of MDI_Parent unless Mode is Basic, in which case it stays a
        ' separate window.
        With Report
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Any change to the range disables Preview and Save, so Refresh must run again before data for
    ''' the new range can be previewed or saved.
    ''' </summary>
    Private Sub dtDari_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDari.ValueChanged
        btnPreview.Enabled = False
        btnSaveBulanan.Enabled = False
        btnSaveTahunan.Enabled = False
    End Sub

    ''' <summary>
    ''' Same reset as dtDari_ValueChanged, applied when the end date changes.
    ''' </summary>
    Private Sub dtSampai_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtSampai.ValueChanged
        btnPreview.Enabled = False
        btnSaveBulanan.Enabled = False
        btnSaveTahunan.Enabled = False

    End Sub

    ''' <summary>
    ''' Saves a monthly snapshot for the month in cboTKB and cboBKB. The month may not be later than
    ''' the current month, and dtDari must be its first day. After confirmation it runs Tutup on
    ''' Tutup_Buku from 2000/1/1 to the end of the current month, then Batal on Tutup_Buku_Batal
    ''' from the first of the chosen month to today, as the confirmation text describes. It then
    ''' rebuilds R_NR and R_LR and replaces the R_NRB and R_LRB rows for that month.
    ''' </summary>
    Private Sub btnSaveBulanan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBulanan.Click
        Try
            ' The date is built as year/month/1, for example 2023/07/1, which CDate reads year
            ' first. A month after the current one is refused.
            If CDate(cboTKB.Text & "/" & cboBKB.Text & "/" & "1") > GetFirstDayOfMonth(Date.Today.Date) Then
                MsgBox("Bulan Lebih Besar dari Bulan Sekarang. Proses DIbatalkan.", MsgBoxStyle.Information)
                Exit Sub
            End If
            If CDate(dtDari.Value.Date) <> GetFirstDayOfMonth(CDate(cboTKB.Text & "/" & cboBKB.Text & "/" & "1")) Then
                MsgBox("Periode Dari Harus Tanggal Awal dari Bulan Bersangkutan. Proses DIbatalkan.", MsgBoxStyle.Information)
                Exit Sub
            End If

            Msg = MsgBox("Penutupan Buku Bulan " & cboBKB.Text & "/" & cboTKB.Text & " Akan Dibatalkan, dan Ditutup Sampai Dengan Akhir Bulan Sebelumnya. Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Each form is shown so its pickers can be set and its routine run, then closed again.
            ' Closing starts at 2000/1/1 so every earlier period is covered before Batal runs from
            ' the chosen month onward.
            With Tutup_Buku
                .Show()
                .dtDari.Value = "2000/1/1"
                .dtSampai.Value = GetLastDayOfMonth(Date.Today.Date)
                .Tutup()
                .Close()
            End With

            With Tutup_Buku_Batal
                .Show()
                .dtDari.Value = cboTKB.Text & "/" & cboBKB.Text & "/" & "1"
                .dtSampai.Value = Date.Today.Date() 'Termasuk Bulan Sekarang
                .Batal()
                .Close()
            End With


            Dim CMD As New SqlCommand

            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Bulan", cboTKB.Text & cboBKB.Text)
                ' RL comes from the last Refresh; the button stays disabled until Refresh has run
                ' for the current range.
                .Parameters.AddWithValue("@RL", RL)

                .CommandText = "DELETE FROM R_NR"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " + _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_Vertical"
                .ExecuteNonQuery()

                ' R_NR gets one extra row for account 2231015000 beside the rows from
                ' rpt_Neraca_Vertical. R_NRB below stores the RL amount under the same account
                ' code.
                .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) VALUES ('2'," & _
                    "'PASSIVA','23','MODAL/EQUITY','223101','MODAL SENDIRI','2231015000','SHU')"
                .ExecuteNonQuery()

                .Connection = CONN.Open
                .CommandText = "DELETE FROM R_LR"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " + _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_LR"
                .ExecuteNonQuery()

                ' Rows for this month are deleted first, so saving the same month twice replaces
                ' its snapshot instead of duplicating it.
                .CommandText = "DELETE FROM R_NRB WHERE Bulan=@Bulan"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_LRB WHERE Bulan=@Bulan"
                .ExecuteNonQuery()

                ' New rows are inserted without Bulan and then stamped by the UPDATE on Bulan IS
                ' NULL. Any other R_NRB row left with a NULL Bulan would be stamped with this
                ' month as well.
                .CommandText = "INSERT INTO R_NRB (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_Vertical"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRB (KodeAkun,Saldo) VALUES('2231015000',@RL)" 'RL adalah total laba ditahan, saldo awal dan berjalan
                .ExecuteNonQuery()
                .CommandText = "UPDATE R_NRB SET Bulan=@Bulan WHERE Bulan IS NULL"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO R_LRB (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_LR"
                .ExecuteNonQuery()
                .CommandText = "UPDATE R_LRB SET Bulan=@Bulan WHERE Bulan IS NULL"
                .ExecuteNonQuery()

            End With

            MsgBox("Sukses", 64, Nothing)
        Catch X As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
        Finally
            ' The connection is closed whether the save succeeds or stops part way. Statements
            ' that already ran stay applied, since none of them runs inside a transaction.
            CONN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Yearly counterpart of btnSaveBulanan_Click for the year in cboTKT. It refuses a year after
    ''' Tahun and requires dtDari to be the first day of that year. It stores R_NRT and R_LRT the
    ''' same way as the monthly tables, and also replaces R_AKT from rpt_A_Kas.
    ''' </summary>
    Private Sub btnSaveTahunan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTahunan.Click
        Try
            If Convert.ToInt32(cboTKT.Text) > Tahun Then
                MsgBox("Tahun Lebih Besar dari Tahun Sekarang. Proses DIbatalkan.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' CDate of the year followed by /1/1 gives the first day of that year, for example
            ' 2023/1/1, and dtDari must match it exactly. The message speaks of the month, but the
            ' check is on the first day of the year.
            If CDate(dtDari.Value.Date) <> GetFirstDayOfMonth(CDate(cboTKT.Text & "/1/1")) Then
                MsgBox("Periode Dari Harus Tanggal Awal dari Bulan Bersangkutan. Proses DIbatalkan.", MsgBoxStyle.Information)
                Exit Sub
            End If


            Msg = MsgBox("Penutupan Buku Tahun " & cboTKT.Text & " Akan Dibatalkan. Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Unlike the monthly save, closing here ends at today rather than at the end of the
            ' current month. Batal then runs from the start of the chosen year to today.
            With Tutup_Buku
                .Show()
                .dtDari.Value = "2000/1/1"
                .dtSampai.Value = Date.Today.Date()
                .Tutup()
                .Close()
            End With

            With Tutup_Buku_Batal
                .Show()
                .dtDari.Value = cboTKT.Text & "/1/1"
                .dtSampai.Value = Date.Today.Date()
                .Batal()
                .Close()
            End With

            Dim CMD As New SqlCommand


            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Tahun", cboTKT.Text)
                .Parameters.AddWithValue("@RL", RL)

                .CommandText = "DELETE FROM R_NR"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " + _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_Vertical"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) VALUES ('2'," & _
                    "'PASSIVA','23','MODAL/EQUITY','223101','MODAL SENDIRI','2231015000','SHU')"
                .ExecuteNonQuery()

                .Connection = CONN.Open
                .CommandText = "DELETE FROM R_LR"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_LR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " + _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_LR"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_NRT WHERE Tahun=@Tahun"
                .ExecuteNonQuery()

                .CommandText = "DELETE FROM R_LRT WHERE Tahun=@Tahun"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO R_NRT (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_Vertical"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_NRT (KodeAkun,Saldo) VALUES('2231015000',@RL)" 'RL adalah total laba ditahan, saldo awal dan berjalan
                .ExecuteNonQuery()
                .CommandText = "UPDATE R_NRT SET Tahun=@Tahun WHERE Tahun IS NULL"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO R_LRT (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_LR"
                .ExecuteNonQuery()
                .CommandText = "UPDATE R_LRT SET Tahun=@Tahun WHERE Tahun IS NULL"
                .ExecuteNonQuery()

                ' R_AKT is written only by this yearly save; its rows carry A_Kas and Naik in
                ' addition to KodeAkun and Saldo, and Tahun is stamped the same way.
                .CommandText = "DELETE FROM R_AKT WHERE Tahun=@Tahun"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO R_AKT (KodeAkun,Saldo,A_Kas,Naik) SELECT KodeAkun,Saldo,A_Kas,Naik FROM rpt_A_Kas"
                .ExecuteNonQuery()
                .CommandText = "UPDATE R_AKT SET Tahun=@Tahun WHERE Tahun IS NULL"
                .ExecuteNonQuery()
            End With

            MsgBox("Sukses", 64, Nothing)
        Catch X As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & X.Message, MsgBoxStyle.Critical)
        Finally
            CONN.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Opens the Promosi_Ekonomi setup form as an MDI child, the same form btnPreview_Click opens
    ''' when no PE data exists.
    ''' </summary>
    Private Sub btnSetupPE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetupPE.Click
        With Promosi_Ekonomi
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the Kesehatan setup form as an MDI child of MDI_Parent.
    ''' </summary>
    Private Sub btnSetupKesehatan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetupKesehatan.Click
        With Kesehatan
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the RAT setup form. LaporanRAT also triggers this button when no RAT row exists for
    ''' the year.
    ''' </summary>
    Private Sub btnSetupRAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetupRAT.Click
        With RAT
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the RAT.doc template under the application folder with its associated program, so
    ''' edits made there change what LaporanRAT fills in.
    ''' </summary>
    Private Sub btnEditWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditWord.Click
        'Jalankan Word
        Dim P As New Process
        Dim PI As New ProcessStartInfo(Application.StartupPath & "\Report\Word\RAT.doc")
        PI.UseShellExecute = True
        PI.WindowStyle = ProcessWindowStyle.Normal
        P.StartInfo = PI
        P.Start()
    End Sub

    ''' <summary>
    ''' Fills the RAT.doc template and saves it as RAT.docx in a folder the user picks. Fixed
    ''' placeholders take Naper, Alamat, BH, the officer names and the place. Then every non-null
    ''' column of the RAT rows for the year of dtSampai replaces a placeholder named after that
    ''' column between # signs. When no RAT row exists, nothing is written and the RAT setup form
    ''' opens instead.
    ''' </summary>
    Private Sub LaporanRAT()

        Dim FileTemplate As String = Application.StartupPath & "\Report\Word\RAT.doc"
        'Read a word document in from a File;
        ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
        Dim document As DocumentModel = DocumentModel.Load(FileTemplate)
        ' #NAKOP# takes Naper as stored, while #NaKop# below takes a proper-cased form; the two
        ' placeholders are replaced separately.
        document.Content.Replace("#NAKOP#", Naper)
        ' When Naper starts with KSP., KSU. or KPN., that prefix stays unchanged and only the rest
        ' is proper-cased, so KSP.ABC DEF becomes KSP.Abc Def. Other names are proper-cased whole.
        ' Naper needs at least four characters for Substring(0, 4).
        If Naper.Substring(0, 4) = "KSP." OrElse Naper.Substring(0, 4) = "KSU." OrElse Naper.Substring(0, 4) = "KPN." Then
            document.Content.Replace("#NaKop#", Naper.Substring(0, 4) & StrConv(Naper.Substring(4), VbStrConv.ProperCase))
        Else
            document.Content.Replace("#NaKop#", StrConv(Naper, VbStrConv.ProperCase))
        End If
        document.Content.Replace("#Alamat#", Alamat)
        document.Content.Replace("#NoBH#", BH)
        document.Content.Replace("#Ketua#", Ketua)
        document.Content.Replace("#Sekretaris#", Sekretaris)
        document.Content.Replace("#Bendahara#", Bendahara)
        ' Commas are removed from Lokasi before it fills #Tempat#.
        document.Content.Replace("#Tempat#", Lokasi.Replace(",", ""))
        ' The year text taken from dtSampai is converted to a number for the arithmetic, so a year
        ' of 2023 fills #TahunLalu# with 2022 and #TahunDepan# with 2024.
        document.Content.Replace("#TahunLalu#", Format_ID(dtSampai.Text, "yyyy") - 1)
        document.Content.Replace("#TahunDepan#", Format_ID(dtSampai.Text, "yyyy") + 1)

        'Read from Database
        Dim DT_RAT As New DataTable
        Dim TahunBuku As String
        TahunBuku = Format_ID(dtSampai.Text, "yyyy")
        ' TahunBuku is the year of dtSampai as text and is matched against the TahunBuku column of
        ' RAT.
        DTCreate("SELECT * FROM RAT WHERE TahunBuku='" & TahunBuku & "'", DT_RAT)

        If DT_RAT.Rows.Count > 0 Then
            Dim FieldName As String
            For Each Rows As DataRow In DT_RAT.Rows
                Dim DT_KolomDB As New DataTable
                ' The column list of RAT is read from INFORMATION_SCHEMA for each data row, in
                ' descending ordinal order. It decides which placeholders are looked for.
                Dim SQL As String = "SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'RAT' ORDER By ORDINAL_POSITION DESC"

                DTCreate(SQL, DT_KolomDB)
                For Each Row As DataRow In DT_KolomDB.Rows
                    Dim FieldType As String = Row.Item("DATA_TYPE")
                    FieldName = Row.Item("COLUMN_NAME")
                    ' Null columns are skipped, leaving their placeholder in the document. Because
                    ' a replaced placeholder is gone from the text, when several RAT rows match
                    ' the year, the first row with a value for a column fills it and later rows
                    ' find nothing to replace.
                    If Rows.IsNull(FieldName) = False Then
                        If FieldType = "smalldatetime" Then
                            ' A smalldatetime column is written as day, month name and year. The
                            ' Tanggal column also fills #Hari# with the day name.
                            If FieldName = "Tanggal" Then document.Content.Replace("#Hari#", Format_ID(Rows.Item(FieldName), "dddd"))
                            document.Content.Replace("#" & FieldName & "#", Format_ID(Rows.Item(FieldName), "d MMMM yyyy"))
                        ElseIf FieldType = "decimal" Then
                            ' decimal columns go through FormatDecimal; any other type is inserted
                            ' as its value.
                            document.Content.Replace("#" & FieldName & "#", FormatDecimal(Rows.Item(FieldName)))
                        Else : document.Content.Replace("#" & FieldName & "#", Rows.Item(FieldName))
                        End If
                    End If
                Next
            Next

            ' ExportFolder chooses the output folder; cancelling the dialog discards the filled
            ' document without saving.
            Dim Result As DialogResult = ExportFolder.ShowDialog
            If Result = DialogResult.OK Then
                Dim FileName As String = ExportFolder.SelectedPath & "\RAT.docx"

                ' An existing RAT.docx in the chosen folder is deleted first, and any error from
                ' that delete is ignored.
                Try : File.Delete(FileName) : Catch ex As Exception : End Try
                document.Save(FileName)
                MsgBox("Sukses", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Tidak Ada Data, Mohon Isi data RAT", MsgBoxStyle.Information)
            btnSetupRAT.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Passes five values to the Crystal Reports parameters of cryRpt: the comparative years from
    ''' cboTahun3 and cboTahun4 as Dari and Sampai, then Naper, Alamat and Telpon. Each parameter
    ''' follows the same steps: look up the field by name, take its CurrentValues, add one discrete
    ''' value and apply the collection back. The report loaded in cryRpt has to define parameters
    ''' with exactly these names for the lookups to succeed.
    ''' </summary>
    Private Sub GET_PARAMETER_Komparatif()

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        Dim Dr As String = cboTahun3.Text
        Dim Smp As String = cboTahun4.Text
        crParameterFieldLocation = crParameterFieldDefinitions("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Dr
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Smp
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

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

    End Sub

End Class
