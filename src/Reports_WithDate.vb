' A date-range report form for Crystal Reports: the Preview button loads one of several .rpt files
' chosen by ReportType, filters it with a record selection formula built from the two date
' pickers, and fills its parameters. Report parameters come from two sources: company details read
' by GET_System from the System table, and the picker dates. All methods work on the shared cryRpt
' document and the cr* parameter fields, so a report must be loaded before the parameter and logon
' methods run.
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data

Partial Public Class Reports_WithDate

#Region "Parameter"
#End Region

    ''' <summary>
    ''' Reloads company details first, so the header parameters reflect the System table at preview
    ''' time and not only at form load.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        GET_System()

        'velue from database 
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        ' Each parameter follows the same steps: take its CurrentValues, add one discrete value,
        ' then ApplyCurrentValues so the change is written back to the report.
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'velue from database 
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'velue from database 
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    Public Sub GET_DATE_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' .Date drops the time part, so both bounds fall at midnight of the chosen days.
        crParameterDiscreteValue.Value = dtDari.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtSampai.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open()
            ' Promo is selected but not read below.
            .CommandText = "SELECT (NamaPerusahaan),(Unit),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader()
            ' Every row overwrites the same fields, so with several rows the last one wins; with
            ' no rows the fields keep their earlier values.
            While Reader.Read()
                Naper = Reader.GetValue(0)
                BH = Reader.GetValue(1)
                Alamat = Reader.GetValue(2)
                Telpon = Reader.GetValue(3)
            End While
        Catch ex As Exception
            ' On any read failure each field falls back to "-", so the report still gets a
            ' printable value for every parameter.
            Naper = "-"
            BH = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    Public Sub Login_DB()
        ' The same ConnectionInfo object is applied to every table, so all tables share one user
        ' and password.
        With crConnectionInfo
            .UserID = "Admin"
            .Password = "YOUR_PASSWORD"
            .Type = ConnectionInfoType.CRQE
        End With

        ' The table list comes from the loaded report, so this only works after cryRpt.Load.
        CrTables = cryRpt.Database.Tables
        For Each CrTable In CrTables
            crtableLogoninfo = CrTable.LogOnInfo
            crtableLogoninfo.ConnectionInfo = crConnectionInfo
            CrTable.ApplyLogOnInfo(crtableLogoninfo)
        Next
    End Sub

    Private Sub Report_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        If Mode = "Basic" Then Me.WindowState = FormWindowState.Maximized

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        ' Bulan and Tahun hold zero-padded text, e.g. month 3 gives "03", with a four-digit year.
        Bulan = Format(DateTime.Today, "MM")
        Tahun = Format(DateTime.Today, "yyyy")
        ' Only the start date is set, to the first day of the current month; dtSampai keeps its
        ' own initial value.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)

        GET_System()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' Each case closes the previous document, loads its .rpt from the Report folder under the
        ' startup path, sets the filter, sends parameters, logs in, and only then hands cryRpt to
        ' the CR viewer. For an unmatched ReportType nothing is loaded, yet the logon step below
        ' still runs on whatever document cryRpt holds.
        Select Case ReportType
            Case "TBJ JT" 'Laporan Jatuh Tempo Simpanan
                cryRpt.Close()
                'Laporan Jatuh Tempo
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Nasabah_JT.rpt")
                ' IN #a# TO #b# is an inclusive range in Crystal formula syntax, so records dated
                ' on either end day are included.
                cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.JT} IN #" & Reports_General.FormulaDate(dtDari.Value.Date) & "# TO #" & Reports_General.FormulaDate(dtSampai.Value.Date) & "#"
                'call function to send parameter
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                Fungsi.CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Simpanan Anggota"
                cryRpt.Close()
                'Laporan Jatuh Tempo
                cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Simpanan.rpt")
                cryRpt.RecordSelectionFormula = "{Anggota_Simpanan.TglTrx} IN #" & Reports_General.FormulaDate(dtDari.Value.Date) & "# TO #" & Reports_General.FormulaDate(dtSampai.Value.Date) & "#"
                'call function to send parameter
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                Fungsi.CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Simpanan Anggota Per Anggota"
                cryRpt.Close()
                'Laporan Jatuh Tempo
                cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Simpanan_Individual.rpt")
                ' The member number is taken from another form's text box and inserted without
                ' quotes, so that text has to form a valid value for the NoAnggota comparison.
                cryRpt.RecordSelectionFormula = "{Anggota_Simpanan.TglTrx} IN #" & Reports_General.FormulaDate(dtDari.Value.Date) & "# TO #" & Reports_General.FormulaDate(dtSampai.Value.Date) & "# AND {Anggota_Simpanan.NoAnggota}=" & Anggota_Simpanan_Per_Anggota.txtNo_Anggota.Text & ""
                'call function to send parameter
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                Fungsi.CrDBLogin()
                CR.ReportSource = cryRpt

            Case "TBJ Penerimaan"
                cryRpt.Close()
                'Laporan Jatuh Tempo
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Penerimaan_List.rpt")
                cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.Tgl_Simpan} IN #" & Reports_General.FormulaDate(dtDari.Value.Date) & "# TO #" & Reports_General.FormulaDate(dtSampai.Value.Date) & "#"
                'call function to send parameter
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                Fungsi.CrDBLogin()
                CR.ReportSource = cryRpt

            Case "TBJ Penarikan"
                cryRpt.Close()
                'Laporan Jatuh Tempo
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Penarikan_List.rpt")
                cryRpt.RecordSelectionFormula = "{TBJ_Transaksi.Tgl_Trx} IN #" & Reports_General.FormulaDate(dtDari.Value.Date) & "# TO #" & Reports_General.FormulaDate(dtSampai.Value.Date) & "#"
                'call function to send parameter
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                Fungsi.CrDBLogin()
                CR.ReportSource = cryRpt

        End Select

        ' With SQL Server Authentication the stored user ID and password are applied to the loaded
        ' report; if that throws, the user is told to set the login by hand.
        If My.Settings.Authentication = "SQL Server Authentication" Then
            Try
                cryRpt.SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
            Catch ex As Exception
                MsgBox("Set Manualy User ID = " & My.Settings.UserID & "", MsgBoxStyle.Exclamation)
            End Try
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Sends one uncollated copy to the printer with page arguments 1 and 0; it prints whatever
        ' report was last loaded by Preview.
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim psi As New System.Diagnostics.ProcessStartInfo(Replace(cryRpt.FileName, "rassdk://", ""))
        psi.UseShellExecute = True
        psi.WindowStyle = ProcessWindowStyle.Normal
        Dim opentrace As New System.Diagnostics.Process
        opentrace.StartInfo = psi
        opentrace.Start()
    End Sub


End Class
