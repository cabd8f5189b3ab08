''' <summary>
''' Shows the accounting report that ReportType names (set by Buku_Besar, Buku_Besar_Rekap,
''' Jurnal_Umum, Jurnal_Umum_Rekap and Report_Accounting before they show this form). The report
''' file is Report\rpt&lt;ReportType with underscores&gt;.rpt; its period and totals come from the
''' screen that asked for it, which stays open meanwhile.
''' </summary>
Public Class Report

    Private Sub Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' In Basic mode the report fills the screen.
        If Mode = "Basic" Then WindowState = FormWindowState.Maximized
        Me.Text = ReportType
        MDI_Parent.GET_System()
        ' cryRpt is reused, so the previous report is closed before the next file is loaded.
        cryRpt.Close()
        ' Spaces in ReportType become underscores, so "Buku Besar" loads Report\rptBuku_Besar.rpt
        ' under the program folder.
        cryRpt.Load(Application.StartupPath & "\Report\rpt" & Replace(ReportType, " ", "_") & ".rpt")
        ' The loaded report's parameter definitions are kept for SET_PARAMETER. Each name passed
        ' to it must exist in that file.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        SET_PARAMETER("Naper", Naper)
        SET_PARAMETER("Alamat", Alamat)
        SET_PARAMETER("Telpon", Telpon)
        ' The title parameter carries the ReportType text itself.
        SET_PARAMETER("Judul", ReportType)
        ' Each case takes its period and figures from the form that asked for the report.
        Select Case ReportType
            Case "Buku Besar"
                With Buku_Besar
                    LEDGER(.dtDari.Value.Date, .dtSampai.Value.Date, .txtNokun.Text, .txtNakun.Text, .txtAwal.Text, .txtSumDebet.Text, .txtSumKredit.Text, .txtSaldo.Text)
                End With
            Case "Buku Besar Rekap"
                With Buku_Besar_Rekap
                    LEDGER(.dtDari.Value.Date, .dtSampai.Value.Date, .txtNokun.Text, .txtNakun.Text, .txtAwal.Text, .txtSumDebet.Text, .txtSumKredit.Text, .txtSaldo.Text)
                End With
            Case "Jurnal Umum"
                With Jurnal_Umum
                    JOURNAL(.dtDari.Value.Date, .dtSampai.Value.Date, .txtSumDebet.Text, .txtSumKredit.Text)
                End With
            Case "Rekap Jurnal"
                With Jurnal_Umum_Rekap
                    JOURNAL(.dtDari.Value.Date, .dtSampai.Value.Date, .txtSumDebet.Text, .txtSumKredit.Text)
                End With
            Case "Neraca NRB", "Neraca LRB", "Neraca AKB"
                ' Monthly comparison: Report_Accounting has copied the two months into R_xxx1/R_xxx2.
                With Report_Accounting
                    ' The periods are passed as month text "/" year text, for example "05/"
                    ' followed by the year.
                    SET_PARAMETER("Dari", .cboBulan1.Text & "/" & .cboTahun1.Text)
                    SET_PARAMETER("Sampai", .cboBulan2.Text & "/" & .cboTahun2.Text)
                End With
            Case "Neraca NRT", "Neraca LRT", "Neraca AKT"
                With Report_Accounting
                    ' The yearly comparison passes only the two chosen years.
                    SET_PARAMETER("Dari", .cboTahun3.Text)
                    SET_PARAMETER("Sampai", .cboTahun4.Text)
                End With
            Case "Kesehatan", "Promosi Ekonomi"
                ' The year of Report_Accounting's end date, as four digits, picks the row of the
                ' yearly table.
                Dim Tahun As String = Format(Report_Accounting.dtSampai.Value.Date, "yyyy")
                SET_PARAMETER("Tahun", Tahun)
                If ReportType = "Kesehatan" Then
                    ' Tahun is compared as quoted text, so the formula needs the four-digit string
                    ' rather than a number.
                    cryRpt.RecordSelectionFormula = "{Kesehatan.Tahun} = '" & Tahun & "'"
                Else
                    cryRpt.RecordSelectionFormula = "{PE.Tahun} = '" & Tahun & "'"
                End If
            Case Else
                ' The period reports read the journal refreshed by Report_Accounting over its dates.
                With Report_Accounting
                    ' The period reports take both dates and the totals that Report_Accounting
                    ' computed for the same range.
                    SET_PARAMETER("Dari", .dtDari.Value.Date)
                    SET_PARAMETER("Sampai", .dtSampai.Value.Date)
                    SET_PARAMETER("Aktiva", .Aktiva)
                    SET_PARAMETER("Passiva", .Passiva)
                    SET_PARAMETER("Pendapatan", .Pendapatan)
                    SET_PARAMETER("Biaya", .Biaya)
                    SET_PARAMETER("RL", .RL)
                End With
        End Select
        ' Database login is applied before the report is handed to the viewer, since the viewer
        ' then reads the data.
        CrDBLogin()
        CR.ReportSource = cryRpt
    End Sub

    ''' <summary>One account's ledger over a period, with its opening and closing balance.</summary>
    Private Sub LEDGER(ByVal Dari As Date, ByVal Sampai As Date, ByVal KodeAkun As String, ByVal NamaAkun As String, ByVal Awal As String, ByVal Debet As String, ByVal Kredit As String, ByVal Saldo As String)
        SET_PARAMETER("Dari", Dari)
        SET_PARAMETER("Sampai", Sampai)
        SET_PARAMETER("KodeAkun", KodeAkun)
        SET_PARAMETER("NamaAkun", NamaAkun)
        SET_PARAMETER("Saldo_Lalu", Awal)
        SET_PARAMETER("Debet", Debet)
        SET_PARAMETER("Kredit", Kredit)
        SET_PARAMETER("Saldo", Saldo)
        ' Apostrophes in the account code are doubled so the formula string stays intact.
        ' FormulaDate turns both dates into the #...# literals the formula needs, and the range
        ' includes both ends.
        cryRpt.RecordSelectionFormula = "{QJurnal_Detail.KodeAkun} = '" & KodeAkun.Replace("'", "''") & "' AND {QJurnal_Detail.Tanggal} IN #" & Reports_General.FormulaDate(Dari) & "# TO #" & Reports_General.FormulaDate(Sampai) & "#"
    End Sub

    ''' <summary>The journal lines of a period with their totals.</summary>
    Private Sub JOURNAL(ByVal Dari As Date, ByVal Sampai As Date, ByVal Debet As String, ByVal Kredit As String)
        SET_PARAMETER("Dari", Dari)
        SET_PARAMETER("Sampai", Sampai)
        SET_PARAMETER("Debet", Debet)
        SET_PARAMETER("Kredit", Kredit)
        ' This is the same date range as in LEDGER, but without an account filter, so every
        ' journal line in the period is selected.
        cryRpt.RecordSelectionFormula = "{QJurnal_Detail.Tanggal} IN #" & Reports_General.FormulaDate(Dari) & "# TO #" & Reports_General.FormulaDate(Sampai) & "#"
    End Sub

    Private Sub SET_PARAMETER(ByVal Name As String, ByVal Value As Object)
        ' Item(Name) looks the parameter up by its exact name in the loaded report.
        crParameterFieldLocation = crParameterFieldDefinitions.Item(Name)
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Value
        crParameterValues.Add(crParameterDiscreteValue)
        ' The value only takes effect once it has been applied back to the field.
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints one uncollated copy straight to the printer, with no print dialog.
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
