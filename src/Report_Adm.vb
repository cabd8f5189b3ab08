' Loads one of many Crystal Reports files and shows it in the viewer CR when the form opens, with
' ReportType choosing the .rpt file under the application's Report\Adm folder. A record selection
' formula limits the report to the account or registration number typed on another form. Shared
' report objects (cryRpt, the parameter definitions and values, and CR) are reused from call to
' call, so each step works on whatever report was loaded last. Each case runs the same steps in
' order: close the previous report, load the new file, set the selection formula, fill parameters
' through GET_PARAMETER (which reads the System table through GET_System), log in to the database,
' and give the report to the viewer. The Layout button opens the loaded .rpt file itself in the
' program the operating system associates with it.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Public Class Report_Adm
    Public No_ID As String
    Public Bulan As Integer = 0

    ''' <summary>
    ''' Fills the parameters Naper, BH, Alamat, Telpon, Lokasi, Ketua and Sekretaris, plus extra
    ''' ones for the two "PB Peringatan" report types. It must run after cryRpt.Load, because the
    ''' parameter definitions come from the report currently loaded; called earlier, it would fill
    ''' the previous report.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        ' Refreshes Naper, BH, Alamat and Telpon from the System table so the first four
        ' parameters get current values. Lokasi, Ketua and Sekretaris are not read here and are
        ' passed as they stand.
        GET_System()

        ' Each block follows the same four steps: look up the parameter definition by name, take
        ' its CurrentValues collection, add one discrete value, and apply the collection back to
        ' the report. A new ParameterDiscreteValue is created every time so each parameter gets
        ' its own value object.
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("BH")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = BH
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Lokasi")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Lokasi
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Ketua")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Ketua
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sekretaris")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Sekretaris
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Only these two ReportType values add parameters beyond the common set; every other type
        ' falls through with nothing extra.
        Select Case ReportType
            Case "PB Peringatan"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Kabag_Kredit")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crParameterDiscreteValue.Value = Kabag_Kredit
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Pokok")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                ' Pokok, Bunga and Denda are copied straight from the text boxes on PB_Peringatan,
                ' exactly as typed, with no parsing or formatting. The report therefore shows
                ' whatever those boxes hold at load time.
                crParameterDiscreteValue.Value = PB_Peringatan.txtPokok.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Bunga")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crParameterDiscreteValue.Value = PB_Peringatan.txtBunga.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Denda")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crParameterDiscreteValue.Value = PB_Peringatan.txtDenda.Text
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            ' The all-accounts variant sets only Kabag_Kredit. Its selection formula is not tied
            ' to a single No_Rek, so it has no Pokok, Bunga or Denda parameters.
            Case "PB Peringatan All"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Kabag_Kredit")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crParameterDiscreteValue.Value = Kabag_Kredit
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End Select

    End Sub
    ''' <summary>
    ''' Adds the Denda and P_Denda parameters used by the Perjanjian report types, taking both from
    ''' application settings rather than from a form. It reloads the parameter definitions itself,
    ''' so it only needs cryRpt to hold the loaded report.
    ''' </summary>
    Sub GET_PARAMETER_Perjanjian()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Denda")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = My.Settings.PB_Denda
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("P_Denda")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = My.Settings.PB_Perhitungan_Denda
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads the System table and copies its first four columns, in select order, into Naper, BH,
    ''' Alamat and Telpon. Every row is read in turn, so with several rows the last one wins; with
    ''' no rows, the four values keep whatever they held before.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Unit),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            ' Any failure while executing or reading sets all four values to "-", so the report
            ' still loads with placeholder text instead of stopping.
            Reader = cmdSystem.ExecuteReader
            Do While Reader.Read = True
                Naper = Reader.GetValue(0)
                BH = Reader.GetValue(1)
                Alamat = Reader.GetValue(2)
                Telpon = Reader.GetValue(3)
            Loop
        Catch ex As Exception
            Naper = "-"
            BH = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Copies the same crConnectionInfo onto each table's LogOnInfo and applies it, so every table
    ''' in the loaded report logs on with one set of credentials. It reads the table list from
    ''' cryRpt, so it has to run after cryRpt.Load.
    ''' </summary>
    Public Sub Login_DB()
        With crConnectionInfo
            .UserID = "Admin"
            .Password = "<password>"
            .Type = CType(4, CrystalDecisions.Shared.ConnectionInfoType)
        End With

        CrTables = cryRpt.Database.Tables
        ' The loop changes nothing if the report has no tables.
        For Each CrTable In CrTables
            crtableLogoninfo = CrTable.LogOnInfo
            crtableLogoninfo.ConnectionInfo = crConnectionInfo
            CrTable.ApplyLogOnInfo(crtableLogoninfo)
        Next
    End Sub

    ''' <summary>
    ''' Picks and prepares the report when the form opens. ReportType and the source form's text box
    ''' must be set before this form loads, because the selection formula is built once here from
    ''' their current values.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Basic mode maximizes the window; other modes keep the default window state.
        If Mode = "Basic" Then Me.WindowState = FormWindowState.Maximized
        ' GET_PARAMETER calls GET_System again after the report is loaded, so these values are
        ' read once more before they are used.
        GET_System()
        ' The case name selects both the .rpt file and where the key comes from. Cases ending in 2
        ' use the Administrasi folder and No_Reg from Administrasi_Kredit, and cases ending in KRK
        ' use the KRK folder and KRK_Nasabah. A ReportType that matches no case loads nothing,
        ' leaving cryRpt and the viewer with their previous report.
        Select Case ReportType
            Case "Permohonan Kredit"
                ' Closing first releases the report cryRpt held from an earlier viewing before a
                ' new file is loaded into the same object.
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Permohonan.rpt")
                ' The typed number is wrapped in single quotes as a string literal. For example, a
                ' txtNo_Reg value of A01 gives {Administrasi_Kredit.No_reg} = 'A01'.
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                ' Parameters and the database login are applied before the viewer receives the
                ' report, so the first render already has them.
                CR.ReportSource = cryRpt

            Case "PB Peringatan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\PB Peringatan.rpt")
                ' Picks one account from Piutang_B_Tunggakan using the number on PB_Peringatan,
                ' the same form whose amount boxes GET_PARAMETER reads for this type.
                cryRpt.RecordSelectionFormula = "{Piutang_B_Tunggakan.No_Rek} = '" & PB_Peringatan.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "PB Peringatan All"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\PB Peringatan All.rpt")
                ' Selects across all accounts instead of one, keeping rows where the report
                ' formula @Bulan is above Bulan and Sisa is above zero. With Bulan = 3 the text
                ' becomes {@Bulan} > 3 AND {Piutang_B_Tunggakan.Sisa} > 0. Bulan is an Integer, so
                ' it is inserted without quotes.
                cryRpt.RecordSelectionFormula = "{@Bulan} > " & Bulan & " AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            ' From here to "Lain-Lain", the cases differ only by file name in the PB folder. Each
            ' selects by No_Rek in Piutang_B_Nasabah_Q, using the number typed on PB_Nasabah.
            Case "Perjanjian Jaminan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Perjanjian Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Perjanjian Kredit"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Perjanjian.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                ' The three Perjanjian cases (PB, Administrasi and KRK) also get Denda and P_Denda
                ' from settings, set after the common parameters.
                GET_PARAMETER_Perjanjian()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Pengakuan Hutang"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Pengakuan Hutang.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Kuasa Menjual"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Persetujuan dan Kuasa Menjual"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Persetujuan dan Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Jaminan / Kuasa"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Jaminan Kuasa.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "FEO"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\FEO.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Bukti Serah Terima Jaminan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Bukti Serah Terima Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Lain-Lain"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\PB\Lain-Lain.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.No_Rek} = '" & PB_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            ' The cases ending in 2 load the same nine file names from the Administrasi folder.
            ' They are keyed by No_Reg from Administrasi_Kredit, as "Permohonan Kredit" is.
            Case "Perjanjian Jaminan2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Perjanjian Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Perjanjian Kredit2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Perjanjian.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                GET_PARAMETER_Perjanjian()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Pengakuan Hutang2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Pengakuan Hutang.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Kuasa Menjual2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Persetujuan dan Kuasa Menjual2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Persetujuan dan Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Jaminan / Kuasa2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Jaminan Kuasa.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "FEO2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\FEO.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Bukti Serah Terima Jaminan2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Bukti Serah Terima Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Lain-Lain2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\Administrasi\Lain-Lain.rpt")
                cryRpt.RecordSelectionFormula = "{Administrasi_Kredit.No_Reg} = '" & Administrasi_Kredit.txtNo_Reg.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            ' The KRK cases load the same nine file names from the KRK folder, keyed by No_Rek in
            ' KRK_Nasabah_Q from the KRK_Nasabah form.
            Case "Perjanjian Jaminan KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Perjanjian Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            ' Like the other Perjanjian cases, this one adds the settings-based Denda and P_Denda
            ' after the common parameters.
            Case "Perjanjian KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Perjanjian.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                GET_PARAMETER_Perjanjian()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Pengakuan Hutang KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Pengakuan Hutang.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Kuasa Menjual KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Persetujuan dan Kuasa Menjual KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Persetujuan dan Kuasa Menjual.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Surat Jaminan / Kuasa KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Jaminan Kuasa.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "FEO KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\FEO.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Bukti Serah Terima Jaminan KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Bukti Serah Terima Jaminan.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

            Case "Lain-Lain KRK"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Adm\KRK\Lain-Lain.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & KRK_Nasabah.txtNo_Rek.Text & "'"
                GET_PARAMETER()
                Call CrDBLogin()
                CR.ReportSource = cryRpt

        End Select

        ' When settings choose SQL Server authentication, the stored user ID and password are
        ' applied after the report has been loaded and handed to the viewer. This runs for every
        ' ReportType, including one that matched no case.
        If My.Settings.Authentication = "SQL Server Authentication" Then
            Try
                cryRpt.SetDatabaseLogon(My.Settings.UserID.ToString, My.Settings.Password.ToString)
            Catch ex As Exception
                ' A failed logon does not stop the form. It only shows the configured user ID so
                ' the user can enter the credentials manually.
                MsgBox("Set Manualy User ID = " & My.Settings.UserID.ToString & "", MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Opens the loaded .rpt file itself, not the rendered report, in whatever program the
    ''' operating system associates with that file type.
    ''' </summary>
    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim p As New System.Diagnostics.Process
        Dim ps As New System.Diagnostics.ProcessStartInfo(Replace(cryRpt.FileName, "rassdk://", ""))
        ' Shell execution lets a document path, not an executable, be started through its file
        ' association; without it, Start would try to run the .rpt file as a program.
        ps.UseShellExecute = True
        ps.WindowStyle = ProcessWindowStyle.Normal
        p.StartInfo = ps
        p.Start()

    End Sub
End Class
