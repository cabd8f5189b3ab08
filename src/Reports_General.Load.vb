Imports System.Data.SqlClient
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class Reports_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one .rpt file by the exact ReportType text and filters it through
    ''' RecordSelectionFormula using values read from the screen that asked for it. It then sizes
    ''' the window and applies the database logon. Each Case follows the same order: Close, Load,
    ''' selection formula and parameters, CrDBLogin, and only then CR.ReportSource, so the viewer
    ''' receives a document whose filter is already set. Callers must pass the label exactly as
    ''' written in the Case lines, spellings included. A ReportType matching no Case sets no source
    ''' here, and the width, zoom and logon steps below then act on whatever cryRpt already holds.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Example: a parent 800 pixels high gives this form 702. The height is set for every
        ' report; the width is only changed further down, for landscape ones.
        Height = MDI_Parent.Height - 98
        ' In Basic mode the window is maximized, which overrides the height set just above.
        If Mode = "Basic" Then WindowState = FormWindowState.Maximized
        ' GET_System runs for every ReportType before the Select Case, including labels that match
        ' no Case. It opens CONN, copies the System row into Naper, BH, Alamat and Telpon, and
        ' closes CONN again. A failed read leaves dashes in those fields rather than stopping the
        ' form from loading.
        GET_System()
        ' Only the first Case whose label equals ReportType runs, so a label repeated further down
        ' could never be reached. Each Case closes, loads and filters cryRpt on its own. Nothing
        ' from an earlier report survives except what stays in cryRpt and in the shared parameter
        ' variables.
        Select Case ReportType
            ' This collective report takes all three of its values from
            ' TBS_Transaksi_Per_Kolektor: both pickers and the collector text. GET_DATE_PARAMETER
            ' reads the same screen for this label, so the Dari and Sampai handed to the report
            ' agree with the range in the formula. Values typed on any other screen are not seen
            ' here.
            Case "TBS Transaksi Kolektif"
                ' cryRpt is one document reused by every case. The report from an earlier load is
                ' closed before the next file is opened into it.
                cryRpt.Close()
                ' Both operands are String, so + joins them here exactly as & does in the other
                ' cases.
                cryRpt.Load(Application.StartupPath + "\Report\rptTBS_Transaksi_List_Kolektif.rpt")
                ' The dates enter the formula as #date# literals, and Crystal's IN ... TO ...
                ' range includes both ends, so a transaction dated on dtSampai itself is listed.
                ' .Date drops the time part of each picker value. This case filters on the
                ' Kolektor column of TBS_Transaksi, whereas 'TBS Transaksi Per Kolektor' filters
                ' on TBS_Nasabah_Q.Kolektor. Rows with Jurnal_ID '00' are left out here, as in
                ' every transaction list carrying that condition.
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_Per_Kolektor.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_Per_Kolektor.dtSampai.Value.Date) & "# AND {TBS_Transaksi.Kolektor}='" & FormulaString(TBS_Transaksi_Per_Kolektor.txtKolektor.Text) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                ' In every Case that calls both routines, GET_PARAMETER comes before
                ' GET_DATE_PARAMETER, and both come after the selection formula. A new dated Case
                ' should keep this order.
                GET_PARAMETER()
                ' Every label in this method that calls GET_DATE_PARAMETER has a Case of the same
                ' text in that routine, and each pair reads the same screen's pickers. A new dated
                ' report added here needs matching Dari and Sampai Cases there, or its date
                ' parameters get a value object with nothing in it.
                GET_DATE_PARAMETER()
                CrDBLogin()
                ' ReportSource is assigned last, so the viewer only sees the document after its
                ' formula, parameters and login have been applied.
                CR.ReportSource = cryRpt
            ' This list, 'PB Daftar Jaminan' and 'PB Daftar Nominatif' share one shape. Each sets
            ' a Judul title and a Status filter, both chosen from chkLunas and cboAnggota on
            ' PB_Nasabah_List. Two checkbox states times three combo texts give six combinations
            ' per report, and each combination is written out in full below.
            Case "PB Daftar Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                ' The .rpt must define a parameter named Judul. It is looked up by that name, so
                ' renaming it in the report file means changing every lookup in this file.
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                ' A new ParameterDiscreteValue is made for every assignment in this method. A
                ' value object already added to one collection is therefore never changed by a
                ' later assignment.
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                ' Adding to CurrentValues only changes the local collection. ApplyCurrentValues is
                ' the step that hands the title to the report.
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                ' This title and this filter are defaults. They stay in force only when cboAnggota
                ' holds none of the three texts tested below, since each of those branches sets
                ' both again.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1"
                ' Worked example: chkLunas checked with cboAnggota 'Anggota' takes the second
                ' branch, giving the title DAFTAR KREDIT ANGGOTA and the formula Status<=1 AND
                ' NoAnggota<>0. The same combo text with chkLunas unchecked gives the same title
                ' but Status>0 AND NoAnggota<>0. An indeterminate checkbox fails the Checked test
                ' and goes to the unchecked branch.
                With PB_Nasabah_List
                    ' chkLunas switches between Status<=1 when checked and Status>0 when
                    ' unchecked. The two overlap at 1: a row with Status 1 is listed either way,
                    ' Status 0 or below only when checked, and Status 2 or above only when
                    ' unchecked.
                    If .chkLunas.CheckState = CheckState.Checked Then
                        ' The three texts must match cboAnggota exactly. 'Anggota' keeps rows
                        ' whose NoAnggota is not 0, 'Non Anggota' keeps rows where it is 0, and
                        ' 'Tampilkan Semua' applies no NoAnggota condition.
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1"
                        ' NoAnggota is compared with a bare 0 and no quotes, so the formula treats
                        ' it as a number. A report file whose NoAnggota were a text field would
                        ' not compare with it.
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    Else
                        ' The unchecked branch mirrors the checked one, with Status>0 in place of
                        ' Status<=1. A new cboAnggota choice has to be added to both branches.
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            ' With chkLunas unchecked, 'Tampilkan Semua' keeps every row whose
                            ' Status is above 0 and adds no membership condition. The title is the
                            ' plain DAFTAR KREDIT, the same text as the default set before the
                            ' checkbox test.
                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    End If
                End With
                ' No GET_DATE_PARAMETER call follows, because this list has no date range and that
                ' routine has no Case for this label.
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The grouped lists from here through 'PB Daftar Nasabah Kelompok Rekap' follow one
            ' shape: load the file, set a fixed Judul, set Status>0, then call GET_PARAMETER and
            ' CrDBLogin. A new grouping can be added by copying one of these Cases and changing
            ' only the file name and the title text.
            Case "PB Daftar Nasabah By Saldo"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Saldo.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                ' The title is a fixed text chosen by the label, not read from any screen, so each
                ' grouped list always gets the same Judul value.
                crParameterDiscreteValue.Value = "DAFTAR KREDIT BERDASARKAN SALDO"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                ' The grouped lists by saldo, wilayah, sektor, alokasi and kelompok, and their
                ' rekap forms, always use Status>0 and read neither chkLunas nor cboAnggota.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Despite the Wilayah label, no region code goes into this formula; the list covers
            ' every region with Status above 0. The region transaction reports further down do add
            ' a Wilayah.Kode condition taken from Wilayah.KodeWil.
            Case "PB Daftar Nasabah Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Wilayah.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR KREDIT BERDASARKAN WILAYAH"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Worked example: if KodeWil holds 01, the formula begins {Wilayah.Kode}='01' AND
            ' {PIUTANG_B_Header_Q.Tgl_Bayar} IN #, followed by the two picker dates in
            ' year/month/day form. The same region value is read by the KRK, TBS and TBB region
            ' reports below, so all of them follow whatever KodeWil holds when the form loads.
            Case "PB Angsuran Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header Wilayah.rpt")
                ' The region code is quoted through FormulaString, and the payment dates come from
                ' PB_Angsuran_List, so both must hold current values when this report opens.
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {PIUTANG_B_Header_Q.Tgl_Bayar} IN #" & FormulaDate(PB_Angsuran_List.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Angsuran_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Here the Jurnal_ID condition comes first instead of last. All three conditions are
            ' joined by AND, so their order does not change which rows pass.
            Case "KRK Transaksi Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_List Wilayah.rpt")
                cryRpt.RecordSelectionFormula = " {KRK_Transaksi.Jurnal_ID}<>'00' AND {Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Transaksi Bunga Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Bunga_List Wilayah.rpt")
                ' KRK interest takes four Kode values, 4001, 4002, 5001 and 5002, while the TBS
                ' and TBB interest lists take only 4001 and 4002. Keep this list identical to the
                ' one in 'KRK Bunga'.
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "# AND ({KRK_Jenis_Trx.Kode}='4001' OR {KRK_Jenis_Trx.Kode}='4002' OR {KRK_Jenis_Trx.Kode}='5001' OR {KRK_Jenis_Trx.Kode}='5002')"
                ' GET_DATE_PARAMETER reads KRK_Transaksi_List for this label, the same pickers the
                ' formula uses. Both KRK region reports therefore share one date screen.
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Three conditions are joined: the region, the inclusive transaction date range from
            ' TBS_Transaksi_List, and a Jurnal_ID other than '00'. 'TBS Bunga Per Wilayah' below
            ' shares the region and the dates, but replaces the Jurnal_ID condition with the two
            ' interest codes.
            Case "TBS Transaksi Per Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List Wilayah.rpt")
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Bunga Per Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Bunga_List Wilayah.rpt")
                ' These are the same two Kode values as in 'TBS Bunga'; a change of codes has to
                ' be made in both places.
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND ({TBS_Jenis_Trx.Kode}='4001' OR {TBS_Jenis_Trx.Kode}='4002')"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' TBB and KRK files are loaded from their own TBB and KRK folders under Report. PB,
            ' TBS and TBJ files sit directly in Report, or in Report\Periodic. A new .rpt must be
            ' installed in the folder its path names here, or Load throws when the file is not
            ' found.
            Case "TBB Transaksi Per Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List Wilayah.rpt")
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Bunga Per Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Bunga_List Wilayah.rpt")
                ' Interest rows are chosen here by Kode, whereas 'TBB Bunga' chooses them by the
                ' Jenis text 'Bunga'.
                cryRpt.RecordSelectionFormula = "{Wilayah.Kode}='" & FormulaString(Wilayah.KodeWil) & "' AND {TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND ({TBB_Jenis_Trx.Kode}='4001' OR {TBB_Jenis_Trx.Kode}='4002')"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The Sektor list and its Rekap form below load separate files. Their titles differ,
            ' DAFTAR for the list and REKAP for the summary; otherwise the two Cases are
            ' identical.
            Case "PB Daftar Nasabah Sektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Sektor.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR KREDIT BERDASARKAN SEKTOR KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Sektor Rekap"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Sektor_Rekap.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "REKAP SEKTOR KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The Alokasi pair follows the same pattern as the Sektor pair: one detailed list and
            ' one Rekap file, both limited to Status above 0 and both with a fixed title.
            Case "PB Daftar Nasabah Alokasi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Alokasi.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR KREDIT BERDASARKAN ALOKASI PEMBIAYAAN"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Alokasi Rekap"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Alokasi_Rekap.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "REKAP ALOKASI KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The Kelompok pair completes the grouped lists. As with Sektor and Alokasi, only the
            ' file and the title change between the list and the Rekap.
            Case "PB Daftar Nasabah Kelompok"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Kelompok.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR KREDIT BERDASARKAN KELOMPOK"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Kelompok Rekap"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Kelompok_Rekap.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "REKAP KELOMPOK KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' This Case repeats the six-way choice of 'PB Daftar Nasabah' on the same
            ' PB_Nasabah_List controls, with Jaminan titles. Any change to the choices on that
            ' screen has to be made in all three Cases that read them.
            Case "PB Daftar Jaminan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_List_Jaminan.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT"
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                ' The default here is Status=1, narrower than the Status<=1 default of 'PB Daftar
                ' Nasabah'. It applies only when cboAnggota matches none of the three texts below.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}=1"
                With PB_Nasabah_List
                    ' When a branch matches, its formula takes the place of the Status=1 default.
                    ' Example: chkLunas checked with 'Tampilkan Semua' lists Status<=1, so rows
                    ' with Status 0 or below appear as well as Status 1. An indeterminate chkLunas
                    ' fails this test and goes to the Status>0 branch.
                    If .chkLunas.CheckState = CheckState.Checked Then
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1"
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    Else
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR JAMINAN KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Nominatif also reads PB_Nasabah_List, so its titles and filters follow the same six
            ' combinations as the two lists above, with DAFTAR NOMINATIF KREDIT at the start of
            ' each title.
            Case "PB Daftar Nominatif"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nominatif.rpt")

                '---- For Judul Report -----
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                ' Unlike the two lists above, no default title or filter is set before this block.
                ' If cboAnggota holds none of the three texts, Judul keeps whatever the report
                ' file carries and no RecordSelectionFormula is set here.
                With PB_Nasabah_List
                    ' Example: chkLunas unchecked with 'Non Anggota' gives the title DAFTAR
                    ' NOMINATIF KREDIT NON ANGGOTA and the formula Status>0 AND NoAnggota=0.
                    If .chkLunas.CheckState = CheckState.Checked Then
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1"
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}<=1 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    Else
                        If .cboAnggota.Text = "Tampilkan Semua" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0"
                        ElseIf .cboAnggota.Text = "Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}<>0"
                        ElseIf .cboAnggota.Text = "Non Anggota" Then
                            '---- For Judul Report -----
                            crParameterFieldLocation = crParameterFieldDefinitions("Judul")
                            crParameterValues = crParameterFieldLocation.CurrentValues
                            crParameterDiscreteValue = New ParameterDiscreteValue
                            crParameterDiscreteValue.Value = "DAFTAR NOMINATIF KREDIT NON ANGGOTA"
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                            cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Status}>0 AND {PIUTANG_B_Nasabah_Q.NoAnggota}=0"
                        End If
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Realisasi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Realisasi.rpt")
                ' Realisasi is matched inclusively from dtDari to dtSampai. The Kolektor and Rekap
                ' variants below use the same formula and differ only in the .rpt file.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Realisasi}IN #" & FormulaDate(PB_Realisasi.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Realisasi.dtSampai.Value.Date) & "#"
                ' GET_DATE_PARAMETER has Cases for all three Realisasi labels, and each reads
                ' PB_Realisasi, the screen this formula uses.
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Realisasi Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Realisasi_Kolektor.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Realisasi}IN #" & FormulaDate(PB_Realisasi.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Realisasi.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Realisasi Kolektor Rekap"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Realisasi_kolektor_Rekap.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Realisasi}IN #" & FormulaDate(PB_Realisasi.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Realisasi.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Jatuh Tempo"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_JT.rpt")
                ' Date.Today is read when the form loads, so the cut-off stays fixed until the
                ' report is opened again. Loans due today are included.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.JT} <= #" & FormulaDate(Date.Today.Date) & "# And {PIUTANG_B_Nasabah_Q.Status}>0"
                ' This report has no Dari or Sampai, so only GET_PARAMETER runs. Its cut-off
                ' exists only inside the formula.
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The three Angsuran labels filter PIUTANG_B_Header_Q on Tgl_Bayar over the range of
            ' PB_Angsuran_List, using the same formula. They differ only in the file: the plain
            ' list, the per-collector summary and the per-collector detail.
            Case "PB Angsuran"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Header_Q.Tgl_Bayar} IN #" & FormulaDate(PB_Angsuran_List.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Angsuran_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Angsuran Rekap Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header_Kolektor_Rekap.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Header_Q.Tgl_Bayar} IN #" & FormulaDate(PB_Angsuran_List.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Angsuran_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Angsuran Detail Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header_Kolektor.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Header_Q.Tgl_Bayar} IN #" & FormulaDate(PB_Angsuran_List.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Angsuran_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Angsuran Per Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header Per Nasabah.rpt")
                ' The account number is compared as text after its quotes are doubled, so it must
                ' match No_Rek exactly, leading zeros included. An empty box gives No_Rek = '' and
                ' selects only rows whose number is empty.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.No_Rek} = '" & FormulaString(PB_Angsuran_Per_Nasabah.txtNo_Rek.Text) & "'"
                ' Refresh comes straight after the formula and before the logon. In Crystal,
                ' ReportDocument.Refresh re-reads the data and clears parameter values already
                ' set, so parameter calls belong after it, as in 'KRK Transaksi Per Nasabah'. This
                ' case calls neither GET_PARAMETER nor GET_DATE_PARAMETER.
                cryRpt.Refresh()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Angsuran Per Nasabah From Transaksi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header Per Nasabah.rpt")
                ' This loads the same report file as the case above; only the screen supplying the
                ' account number differs.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.No_Rek} = '" & FormulaString(PB_Angsuran.txtNo_Rek.Text) & "'"
                cryRpt.Refresh()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Angsuran Per User"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Header Per User.rpt")
                ' Both the user and the payment date range come from PB_Angsuran_Per_User, so that
                ' screen must be filled in before this report opens.
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Header_Q.User_ID} = '" & FormulaString(PB_Angsuran_Per_User.txtUserID.Text) & "' AND {PIUTANG_B_Header_Q.Tgl_Bayar} IN #" & FormulaDate(PB_Angsuran_Per_User.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Angsuran_Per_User.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' 'PB Nasabah Detail' and 'PB Ilustrasi' both take the account from
            ' PB_Nasabah.txtNo_Rek, so both describe the account currently shown on that screen.
            Case "PB Nasabah Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nasabah_Detail.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.No_Rek} = '" & FormulaString(PB_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By No_Rek"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan.rpt")
                ' {@Bulan} is a formula field defined inside the .rpt, not a database column. All
                ' six Tunggakan cases use this same condition and differ only in the report file
                ' they load.
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By Lama"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_ByLama.rpt")
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By Jumlah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_ByJumlah.rpt")
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By Klasifikasi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_Klasifikasi.rpt")
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_Wilayah.rpt")
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tunggakan By Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_Kolektor.rpt")
                cryRpt.RecordSelectionFormula = "{@Bulan} > 0 AND {Piutang_B_Tunggakan.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Tagihan dan Pembayaran"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tunggakan_Bayar.rpt")
                ' No selection formula is set, so the one saved in the .rpt file applies as
                ' loaded. The same holds for every other case here that sets none, such as the
                ' Klasifikasi, Bunga Bulanan, Anggota and Aktiva reports.
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB_TB Header"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_TB_Header.rpt")
                ' Unlike the other date-range cases, GET_DATE_PARAMETER is not called here.
                cryRpt.RecordSelectionFormula = "{TB_Header_Q.Tgl_Transaksi} IN #" & FormulaDate(TB_Header_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TB_Header_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Ilustrasi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Ilustrasi.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.No_Rek} = '" & FormulaString(PB_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The three Klasifikasi labels are spelled Kaslifikasi, while their files are named
            ' Klasifikasi, so searching for one spelling will not find the other. Sumaries and
            ' Detail set no formula; Detail Wilayah adds a region condition.
            Case "PB Kaslifikasi Sumaries"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Klasifikasi.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Kaslifikasi Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Klasifikasi_Detail.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Kaslifikasi Detail Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Klasifikasi_Detail_Wilayah.rpt")
                ' The region filter here is on TBLNasabah.Wil, not on Wilayah.Kode as in the other
                ' region reports.
                cryRpt.RecordSelectionFormula = "{TBLNasabah.Wil} = '" & FormulaString(Wilayah.KodeWil) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Piutang_B_Lunas is filtered on Last_Trx over the inclusive range of PB_Lunas.
            ' GET_DATE_PARAMETER reads the same PB_Lunas pickers for this label.
            Case "PB Lunas"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Lunas.rpt")
                cryRpt.RecordSelectionFormula = "{Piutang_B_Lunas.Last_Trx} IN #" & FormulaDate(PB_Lunas.dtDari.Value.Date) & "# TO #" & FormulaDate(PB_Lunas.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Only loans with Tab_Wajib above 0 are listed. No screen is read, so this report
            ' depends only on the data as it stands when the form loads.
            Case "PB Tabungan Wajib"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptPB_Tabungan_Wajib.rpt")
                cryRpt.RecordSelectionFormula = "{PIUTANG_B_Nasabah_Q.Tab_Wajib}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Bunga Bulanan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Bunga.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Nasabah_List.rpt")
                With TBS_Nasabah_List
                    ' The test compares CheckState with Unchecked. An indeterminate box therefore
                    ' counts as not unchecked and sets no formula, the same as a checked one.
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' With chkAktif unchecked, an inactive account still appears while its
                        ' Saldo is above 0. When checked, no formula is set, so the one saved in
                        ' the file applies.
                        cryRpt.RecordSelectionFormula = "{TBS_Nasabah_Q.Aktif} = True OR {TBS_Nasabah_Q.Saldo}>0"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The Saldo list reads the same chkAktif on TBS_Nasabah_List as 'TBS Daftar Nasabah',
            ' so both lists follow one checkbox.
            Case "TBS Daftar Nasabah By Saldo"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Nasabah_List_Saldo.rpt")
                With TBS_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        cryRpt.RecordSelectionFormula = "{TBS_Nasabah_Q.Aktif} = True OR {TBS_Nasabah_Q.Saldo}>0"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Nasabah_List_Wilayah.rpt")
                ' This region list always applies the active-or-balance filter; chkAktif is not
                ' read.
                cryRpt.RecordSelectionFormula = "{TBS_Nasabah_Q.Aktif} = True OR {TBS_Nasabah_Q.Saldo}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Nasabah_List_Kolektor.rpt")
                With TBS_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' The parentheses are required. AND binds tighter than OR, so without them
                        ' the Kolektor test would attach only to the Saldo test, and active
                        ' accounts of every collector would be listed. Example: an active account
                        ' of another collector with Saldo 0 passes the unbracketed form but fails
                        ' this one.
                        cryRpt.RecordSelectionFormula = "({TBS_Nasabah_Q.Aktif} = True OR {TBS_Nasabah_Q.Saldo}>0) AND {TBS_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                    Else
                        ' With chkAktif checked, only the collector condition remains. Every
                        ' account of that collector appears, inactive ones with zero Saldo
                        ' included. Kolektor is read as it stands when this form loads, not from a
                        ' control on TBS_Nasabah_List.
                        cryRpt.RecordSelectionFormula = "{TBS_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Transaksi"
                cryRpt.Close()
                ' Users at level 'Bag. Tabungan' get the WithUser layout, limited to their own
                ' User_ID. Every other level sees all users' transactions, optionally narrowed to
                ' one account. 'TBB Transaksi' and 'KRK Transaksi' use the same split.
                If UserLevel = "Bag. Tabungan" Then
                    ' This branch ignores txtNo_Rek: the filter uses the logged-in User_ID, so a
                    ' Bag. Tabungan user cannot narrow the list to one account from
                    ' TBS_Transaksi_List.
                    cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List_WithUser.rpt")
                    ' Example: a user whose User_ID is U01 sees only rows with
                    ' {TBS_Transaksi.User_ID}='U01' inside the picked range and with a Jurnal_ID
                    ' other than '00'.
                    cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND {TBS_Transaksi.User_ID}='" & FormulaString(User_ID) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                Else
                    ' Only an exactly empty box lists all accounts; any other text, spaces
                    ' included, goes into the No_Rek condition. Both branches load the same .rpt
                    ' and differ only in the formula.
                    If TBS_Transaksi_List.txtNo_Rek.Text = "" Then
                        cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List.rpt")
                        cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List.rpt")
                        ' Example: txtNo_Rek holding 0012 adds {TBS_Transaksi.No_Rek}='0012'.
                        ' Because the number stays quoted text, its leading zeros take part in the
                        ' match.
                        cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND {TBS_Transaksi.No_Rek}='" & FormulaString(TBS_Transaksi_List.txtNo_Rek.Text) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                    End If
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                End If
            ' The Kode pair 4001 and 4002 picks the interest rows. This formula has no Jurnal_ID
            ' condition, so interest rows are listed whatever their Jurnal_ID, unlike the
            ' transaction lists.
            Case "TBS Bunga"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Bunga_List.rpt")
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND ({TBS_Jenis_Trx.Kode}='4001' OR {TBS_Jenis_Trx.Kode}='4002')"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Bunga Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Bunga_List_Kolektor.rpt")
                ' Kolektor is matched on TBS_Nasabah_Q, the account view, not on TBS_Transaksi, so
                ' the report must carry that table next to the transactions. The dates come from
                ' TBS_Transaksi_List, the screen GET_DATE_PARAMETER reads for this label.
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND ({TBS_Jenis_Trx.Kode}='4001' OR {TBS_Jenis_Trx.Kode}='4002') AND {TBS_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Transaksi Per Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_Per Nasabah.rpt")
                ' Only a lower date bound is set, so every later transaction of the account is
                ' listed. No GET_PARAMETER call is made for this case.
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} >= #" & FormulaDate(TBS_Transaksi_Per_Nasabah.dtDari.Value.Date) & "# AND {TBS_Nasabah_Q.No_Rek}='" & FormulaString(TBS_Transaksi_Per_Nasabah.txtNo_Rek.Text) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                ' Only dtDari narrows the rows, yet GET_DATE_PARAMETER still sends dtSampai as the
                ' Sampai parameter. The end date handed to the report therefore does not bound the
                ' listed transactions.
                cryRpt.Refresh()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The user here is the text typed in TBS_Transaksi_Per_User.txtUserID, not the
            ' logged-in User_ID used by the Bag. Tabungan branch of 'TBS Transaksi'. Both load the
            ' same WithUser file.
            Case "TBS Transaksi Per User"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List_WithUser.rpt")
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_Per_User.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_Per_User.dtSampai.Value.Date) & "# AND {TBS_Transaksi.User_ID}='" & FormulaString(TBS_Transaksi_Per_User.txtUserID.Text) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Transaksi Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List_Kolektor.rpt")
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_Per_Kolektor.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_Per_Kolektor.dtSampai.Value.Date) & "# AND {TBS_Nasabah_Q.Kolektor}='" & FormulaString(TBS_Transaksi_Per_Kolektor.txtKolektor.Text) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Transaksi Per Kolektor2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi_List_Kolektor.rpt")
                ' This case reads the collector from the shared Kolektor value and the dates from
                ' TBS_Transaksi_List. The case above reads both from TBS_Transaksi_Per_Kolektor
                ' instead.
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Transaksi_List.dtSampai.Value.Date) & "# AND {TBS_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "' AND {TBS_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Each Detail label reads the detail screen of its own product: PB_Nasabah,
            ' TBS_Nasabah, TBJ_Nasabah, TBB_Nasabah or KRK_Nasabah, always through txtNo_Rek.
            Case "TBS Nasabah Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Nasabah_Detail.rpt")
                cryRpt.RecordSelectionFormula = "{TBS_Nasabah_Q.No_Rek} = '" & FormulaString(TBS_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Baru"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Baru.rpt")
                ' New accounts are found by the exact Keterangan text 'Saldo Awal'. A row with any
                ' other wording is not counted.
                cryRpt.RecordSelectionFormula = "{TBS_Transaksi.Keterangan} = 'Saldo Awal' AND {TBS_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBS_Baru.dtDari.Value.Date) & "# TO #" & FormulaDate(TBS_Baru.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBJ Daftar Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Nasabah_List.rpt")
                With TBJ_Nasabah_List
                    ' Only an Unchecked state adds the Sisa condition. Checked and indeterminate
                    ' both leave the formula saved in the file.
                    If .chkLunas.CheckState = CheckState.Unchecked Then
                        ' Unchecked lists only rows with Sisa above 0. Checked sets no formula
                        ' here, leaving the one saved in the file.
                        cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.Sisa} > 0"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The TBJ region list always keeps rows with Sisa above 0 and does not read chkLunas,
            ' unlike 'TBJ Daftar Nasabah' above.
            Case "TBJ Daftar Nasabah Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Nasabah_List_Wilayah.rpt")
                cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.Sisa} > 0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBJ Beban Bunga"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Bunga.rpt")
                ' Rows come from TBJ_Bunga_Auto over the inclusive range of TBJ_Auto_Bunga_List.
                ' GET_DATE_PARAMETER reads those same pickers for this label.
                cryRpt.RecordSelectionFormula = "{TBJ_Bunga_Auto.Tgl_Trx} IN #" & FormulaDate(TBJ_Auto_Bunga_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBJ_Auto_Bunga_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBJ Nasabah Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Nasabah_Detail.rpt")
                cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.No_Rek} = '" & FormulaString(TBJ_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Daftar Anggota"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptAnggota.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Aktifitas Anggota"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Aktifitas.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Bulan Saham"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Saham_Bulanan.rpt")
                ' FormulaNumber throws on empty or non-numeric text. The exception ends
                ' Report_Load after the .rpt has already been loaded, so no source is assigned to
                ' the viewer. The numbers go in unquoted because these fields are compared as
                ' numbers.
                cryRpt.RecordSelectionFormula = "{Saham_Bulanan.NoAnggota} = " & FormulaNumber(Saham_Bulanan.txtNoAnggota.Text) & " AND {Saham_Bulanan.Tahun} = " & FormulaNumber(Saham_Bulanan.txtTahun.Text)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Tahun Saham"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Saham_Tahunan.rpt")
                ' Saham_Tahunan.txtTahun must hold a whole number, optionally signed and padded
                ' with spaces. Text with a letter or a decimal point in it goes through the same
                ' FormulaNumber check as 'Bulan Saham' and stops the load before any source is
                ' set.
                cryRpt.RecordSelectionFormula = "{Saham_Tahunan_Q.Tahun} = " & FormulaNumber(Saham_Tahunan.txtTahun.Text)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Pembagian Saham"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Saham_Pembagian.rpt")
                ' Anggota_SHU is filtered on Tahun alone, read from Saham_Pembagian.txtTahun
                ' through the same whole-number check.
                cryRpt.RecordSelectionFormula = "{Anggota_SHU.Tahun} = " & FormulaNumber(Saham_Pembagian.txtTahun.Text)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Tabel"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Tabel.rpt")
                ' Jenis is wrapped in quotes, so the cboJenis text is compared as a string and
                ' must match TBB_Tabel.Jenis exactly. FormulaString doubles any quote it contains.
                cryRpt.RecordSelectionFormula = "{TBB_Tabel.Jenis} = '" & FormulaString(TBB_Tabel.cboJenis.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Ilustrasi"
                cryRpt.Close()
                ' This file sits in Report\TBB, and its name lacks the rpt prefix most other files
                ' carry, so the path must be copied exactly.
                cryRpt.Load(Application.StartupPath & "\Report\TBB\TBB_Ilustrasi.rpt")
                cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.No_Rek} = '" & FormulaString(TBB_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Bunga Bulanan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Bunga.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Daftar Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Nasabah_List.rpt")
                With TBB_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' The TBB and KRK lists filter only on Aktif, with no balance condition as
                        ' in TBS.
                        cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Aktif} = True"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Daftar Nasabah Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Nasabah_List_Wilayah.rpt")
                ' This region list always filters on Aktif; chkAktif is not read.
                cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Aktif} = True"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Nasabah JT"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Nasabah_JT.rpt")
                ' TBB Nasabah JT reads chkAktif from TBB_Nasabah_List, the same checkbox as the
                ' TBB lists above, and not a control of its own.
                With TBB_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' When chkAktif is checked, no formula is set, so this due-date cut-off
                        ' applies only while it is unchecked. The cut-off is the value
                        ' GetLastDayOfMonth returns for today's date.
                        cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Aktif} = True AND {TBB_Nasabah_Q.JT}<= #" & FormulaDate(GetLastDayOfMonth(Date.Today.Date)) & "#"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Daftar Nasabah Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Nasabah_List_Kolektor.rpt")
                With TBB_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' Unlike the TBS per-collector list, there is no OR here. The two
                        ' conditions need no parentheses, and AND simply narrows the active
                        ' accounts to one collector.
                        cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Aktif} = True AND {TBB_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                    Else
                        cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Transaksi"
                cryRpt.Close()
                If UserLevel = "Bag. Tabungan" Then
                    ' The TBB files here have the same names as the TBS files used by 'TBS
                    ' Transaksi', with TBB in place of TBS, and the formulas mirror the TBS ones
                    ' field for field.
                    cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List_WithUser.rpt")
                    cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Transaksi.User_ID}='" & FormulaString(User_ID) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                Else
                    If TBB_Transaksi_List.txtNo_Rek.Text = "" Then
                        cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List.rpt")
                        cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List.rpt")
                        cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Transaksi.No_Rek}='" & FormulaString(TBB_Transaksi_List.txtNo_Rek.Text) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                    End If
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                End If
            ' 'TBB Tagihan' shares the date range and the Jurnal_ID condition of 'TBB Transaksi'.
            ' It has no account or user condition and loads its own Tagihan file.
            Case "TBB Tagihan"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Tagihan_List.rpt")
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Bunga"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Bunga_List.rpt")
                ' Interest rows are matched by the exact Jenis text 'Bunga' in TBB_Jenis_Trx. A
                ' row whose Jenis is spelled differently is left out.
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Jenis_Trx.Jenis}='Bunga'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Bunga Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Bunga_List.rpt")
                ' This uses the same .rpt as 'TBB Bunga'; only the Kolektor condition is added.
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Jenis_Trx.Jenis}='Bunga' AND {TBB_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Transaksi Per Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_Per Nasabah.rpt")
                ' As in the TBS version, only a lower date bound is set, and Refresh comes before
                ' the remaining calls.
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} >= #" & FormulaDate(TBB_Transaksi_Per_Nasabah.dtDari.Value.Date) & "# AND {TBB_Nasabah_Q.No_Rek}='" & FormulaString(TBB_Transaksi_Per_Nasabah.txtNo_Rek.Text) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                cryRpt.Refresh()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Transaksi Per User"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List_WithUser.rpt")
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_Per_User.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_Per_User.dtSampai.Value.Date) & "# AND {TBB_Transaksi.User_ID}='" & FormulaString(TBB_Transaksi_Per_User.txtUserID.Text) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Transaksi Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List_Kolektor.rpt")
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_Per_Kolektor.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_Per_Kolektor.dtSampai.Value.Date) & "# AND {TBB_Nasabah_Q.Kolektor}='" & FormulaString(TBB_Transaksi_Per_Kolektor.txtKolektor.Text) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Transaksi Per Kolektor2"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Transaksi_List_Kolektor.rpt")
                ' The collector comes from the shared Kolektor value and the dates from
                ' TBB_Transaksi_List, as in the TBS Kolektor2 Case. 'TBB Transaksi Per Kolektor'
                ' above reads both from its own screen.
                cryRpt.RecordSelectionFormula = "{TBB_Transaksi.Tgl_Trx} IN #" & FormulaDate(TBB_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(TBB_Transaksi_List.dtSampai.Value.Date) & "# AND {TBB_Nasabah_Q.Kolektor}='" & FormulaString(Kolektor) & "' AND {TBB_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Nasabah Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\TBB\rptTBB_Nasabah_Detail.rpt")
                cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.No_Rek} = '" & FormulaString(TBB_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Daftar Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Nasabah_List.rpt")
                With KRK_Nasabah_List
                    ' Unchecked keeps only active KRK accounts. Checked or indeterminate sets
                    ' nothing, leaving the formula saved in the file.
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Aktif} = True"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Daftar Nasabah Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Nasabah_List_Wilayah.rpt")
                With KRK_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' Unlike the TBS and TBB region lists, this one reads chkAktif from
                        ' KRK_Nasabah_List.
                        cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Aktif} = True"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Nasabah JT"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Nasabah_JT.rpt")
                With KRK_Nasabah_List
                    ' Both the Aktif test and the due-date cut-off apply only while chkAktif is
                    ' unchecked. Checked leaves the file's own formula, and no date limit is set
                    ' here.
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Aktif} = True AND {KRK_Nasabah_Q.JT}<=#" & FormulaDate(GetLastDayOfMonth(Date.Today.Date)) & "#"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Nasabah Over Limit"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Nasabah_Over.rpt")
                With KRK_Nasabah_List
                    If .chkAktif.CheckState = CheckState.Unchecked Then
                        ' The comparison is strict. With Limit 1000, Saldo 1000 is not listed and
                        ' Saldo 1001 is.
                        cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Aktif} = True AND {KRK_Nasabah_Q.Limit}<{KRK_Nasabah_Q.Saldo}"
                    End If
                End With
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Transaksi"
                cryRpt.Close()
                If UserLevel = "Bag. Tabungan" Then
                    cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_List_WithUser.rpt")
                    cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "# AND {KRK_Transaksi.User_ID}='" & FormulaString(User_ID) & "' AND {KRK_Transaksi.Jurnal_ID}<>'00'"
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                Else
                    If KRK_Transaksi_List.txtNo_Rek.Text = "" Then
                        cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_List.rpt")
                        cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "# AND {KRK_Transaksi.Jurnal_ID}<>'00'"
                    Else
                        cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_List.rpt")
                        cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "# AND {KRK_Transaksi.No_Rek}='" & FormulaString(KRK_Transaksi_List.txtNo_Rek.Text) & "' AND {KRK_Transaksi.Jurnal_ID}<>'00'"
                    End If
                    GET_PARAMETER()
                    GET_DATE_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                End If
            Case "KRK Bunga"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Bunga_List.rpt")
                ' Keep this list of four Kode values identical to the one in 'KRK Transaksi Bunga
                ' Wilayah'.
                cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_List.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_List.dtSampai.Value.Date) & "# AND ({KRK_Jenis_Trx.Kode}='4001' OR {KRK_Jenis_Trx.Kode}='4002' OR {KRK_Jenis_Trx.Kode}='5001' OR {KRK_Jenis_Trx.Kode}='5002')"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Transaksi Per Nasabah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_Per Nasabah.rpt")
                ' Unlike the TBS and TBB per-account reports, KRK uses a closed date range and
                ' calls GET_PARAMETER after Refresh.
                cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_Per_Nasabah.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_Per_Nasabah.dtSampai.Value.Date) & "# AND {KRK_Nasabah_Q.No_Rek}='" & FormulaString(KRK_Transaksi_Per_Nasabah.txtNo_Rek.Text) & "'"
                cryRpt.Refresh()
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Rekening Koran"
                cryRpt.Close()
                ' 'KRK Rekening Koran' loads the same file as 'KRK Transaksi Per Nasabah' but
                ' takes the account and dates from KRK_Rekening_Koran.
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_Per Nasabah.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Rekening_Koran.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Rekening_Koran.dtSampai.Value.Date) & "# AND {KRK_Nasabah_Q.No_Rek}='" & FormulaString(KRK_Rekening_Koran.txtNo_Rek.Text) & "'"
                cryRpt.Refresh()
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Transaksi Per User"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi_List_WithUser.rpt")
                ' As with TBS and TBB, the user is the typed txtUserID of KRK_Transaksi_Per_User,
                ' and the WithUser file is the same one the Bag. Tabungan branch of 'KRK
                ' Transaksi' loads.
                cryRpt.RecordSelectionFormula = "{KRK_Transaksi.Tgl_Trx} IN #" & FormulaDate(KRK_Transaksi_Per_User.dtDari.Value.Date) & "# TO #" & FormulaDate(KRK_Transaksi_Per_User.dtSampai.Value.Date) & "# AND {KRK_Transaksi.User_ID}='" & FormulaString(KRK_Transaksi_Per_User.txtUserID.Text) & "' AND {KRK_Transaksi.Jurnal_ID}<>'00'"
                GET_PARAMETER()
                GET_DATE_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Nasabah Detail"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Nasabah_Detail.rpt")
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.No_Rek} = '" & FormulaString(KRK_Nasabah.txtNo_Rek.Text) & "'"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Daftar Anggota Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptAnggota.rpt")
                ' Only the Sampai parameter is set for this file. GET_DATE_PARAMETER is not
                ' called, because none of its Cases names a periodic label.
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                ' The Sampai parameter and the selection formula below both take dtSampai from
                ' Periodic_Daftar_Nasabah. If either is pointed at another source, the printed
                ' date and the selected rows no longer agree.
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    ' The value is the picker's date at midnight, the same date FormulaDate writes
                    ' into the formula below.
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' Rows with NoAnggota 0 are left out, the same split the 'Non Anggota' choice uses
                ' above.
                cryRpt.RecordSelectionFormula = "{Anggota_Daftar_Q.TglRegistrasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Anggota_Daftar_Q.NoAnggota}<>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Daftar Nasabah Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptKRK_Nasabah_List.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' The KRK periodic list keeps accounts opened on or before the cut-off with Saldo
                ' above 0.
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Tgl_Buka} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {KRK_Nasabah_Q.Saldo}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "KRK Daftar Nominatif"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptKRK_Nominatif.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' KRK Nominatif keeps any nonzero Saldo, negatives included, whereas the KRK
                ' periodic list keeps only Saldo above 0. Transactions are also limited to Dari
                ' through Sampai, both ends included.
                cryRpt.RecordSelectionFormula = "{KRK_Nasabah_Q.Tgl_Buka} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {KRK_Nasabah_Q.Saldo}<>0 AND {KRK_Transaksi_Periodic.Tgl_Trx} IN #" & FormulaDate(Periodic_Daftar_Nasabah.dtDari.Value.Date) & "# TO #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' Loans realised on or before the cut-off with Sisa above 0 are kept. The periodic
                ' PB cases below use this same formula and differ only in the .rpt file.
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Tanggal"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Tanggal.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Jenis"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Jenis.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Alokasi"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Alokasi.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Sektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Sektor.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Kelompok"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Kelompok.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "PB Daftar Nasabah Periodic Per Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List_Kolektor.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' Despite its name, this label loads rptPB_Nasabah_List2 from Report\Periodic. It uses
            ' the same Realisasi and Sisa cut-off as the other periodic PB lists, with no
            ' NoAnggota condition.
            Case "PB Daftar Nasabah Anggota"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptPB_Nasabah_List2.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                cryRpt.RecordSelectionFormula = "{Piutang_B_Nasabah_Q.Realisasi} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {Piutang_B_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBB Daftar Nasabah Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBB_Nasabah_List.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' The TBB periodic list keeps accounts opened on or before the cut-off with Saldo
                ' above 0, the same test as the KRK periodic list.
                cryRpt.RecordSelectionFormula = "{TBB_Nasabah_Q.Tgl_Buka} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {TBB_Nasabah_Q.Saldo}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBJ Daftar Nasabah Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBJ_Nasabah_List.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' TBJ uses Tgl_Simpan and Sisa where TBB and KRK use Tgl_Buka and Saldo. The
                ' cut-off is still the Sampai picker, both ends inclusive.
                cryRpt.RecordSelectionFormula = "{TBJ_Nasabah_Q.Tgl_Simpan} <= #" & FormulaDate(Periodic_Daftar_Nasabah.dtSampai.Value.Date) & "# AND {TBJ_Nasabah_Q.Sisa}>0"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Periodic"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_List.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                ' The TBS periodic reports receive Dari and Sampai only as report parameters. No
                ' selection formula is set here, so the formula saved in the report file applies.
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    ' This is the start picker of Periodic_Daftar_Nasabah. 'KRK Daftar Nominatif'
                    ' also uses it inside its formula, while the TBS periodic Cases use it only as
                    ' a parameter.
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' Dari is fully applied before Sampai is looked up. Each field gets its own value
                ' object and its own ApplyCurrentValues call.
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            ' The Kolektor, Wilayah, List Kolektor and List Jenis variants repeat the Dari and
            ' Sampai steps of 'TBS Daftar Nasabah Periodic' and differ only in the file loaded. No
            ' collector or region value is read here.
            Case "TBS Daftar Nasabah Periodic Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_Rekap_Kolektor.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Periodic Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_Rekap_Wilayah.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Periodic List Kolektor"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_List_Kolektor.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Periodic List Wilayah"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_List_Wilayah.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "TBS Daftar Nasabah Periodic List Jenis"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Periodic\rptTBS_Nasabah_List_Jenis.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = Periodic_Daftar_Nasabah.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Daftar Aktiva"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Aktiva_Daftar.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
            Case "Penyusutan Aktiva"
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\Aktiva_Penyusutan.rpt")
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                ' The Dari and Sampai parameters and the selection formula below all read the same
                ' two pickers of AktivaPenyusutan_List, so the printed period and the selected
                ' rows match.
                crParameterFieldLocation = crParameterFieldDefinitions("Dari")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = AktivaPenyusutan_List.dtDari.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
                crParameterFieldLocation = crParameterFieldDefinitions("Sampai")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                With crParameterDiscreteValue
                    .Value = AktivaPenyusutan_List.dtSampai.Value.Date
                End With
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
                ' Tanggal is filtered over the same inclusive range, so a depreciation entry dated
                ' on dtSampai is included.
                cryRpt.RecordSelectionFormula = "{Aktiva_Penyusutan.Tanggal} IN #" & FormulaDate(AktivaPenyusutan_List.dtDari.Value.Date) & "# TO #" & FormulaDate(AktivaPenyusutan_List.dtSampai.Value.Date) & "#"
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
        End Select

        ' Only landscape reports are widened; portrait ones keep their current width. The test
        ' reads the primary screen's working area, not the monitor showing MDI_Parent. Example: a
        ' parent 1366 wide gives 1066 on a screen wider than 1024, and a parent 1024 wide on a
        ' 1024 screen gives 1004.
        If cryRpt.PrintOptions.PaperOrientation = PaperOrientation.Landscape Then
            If Screen.PrimaryScreen.WorkingArea.Width > 1024 Then
                Width = MDI_Parent.Width - 300
            Else
                Width = MDI_Parent.Width - 20
            End If
        End If

        ' For CrystalReportViewer, Zoom(1) fits the page width and Zoom(2) the whole page; other
        ' values are taken as percentages.
        CR.Zoom(1)
        ' This runs after ReportSource has been set in every case. Only the exact setting text
        ' 'SQL Server Authentication' triggers it; any other value skips this step.
        If My.Settings.Authentication = "SQL Server Authentication" Then
            ' A failed logon only shows a message. The form stays open with the report already
            ' attached.
            Try
                ' The user and password come from My.Settings, not from CONN. They are applied
                ' after the source has already been attached to the viewer.
                cryRpt.SetDatabaseLogon(My.Settings.UserID, My.Settings.Password)
            Catch ex As Exception
                ' The message shows the configured user ID together with the exception text; the
                ' password is not included.
                MsgBox("Set Manualy User ID = " & My.Settings.UserID & " " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prepares text that will be placed inside a single-quoted string literal in a Crystal
    ''' selection formula.
    ''' </summary>
    Private Shared Function FormulaString(ByVal value As String) As String
        ' Nothing becomes an empty string. Each single quote is doubled because every caller wraps
        ' the result in single quotes. Example: ab'c becomes ab''c, which Crystal reads back as
        ' ab'c. This only suits values placed between single quotes, never bare numbers or field
        ' names.
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes a date for a #...# date literal of a formula, year first, whatever the machine's culture.
    ''' </summary>
    Friend Shared Function FormulaDate(ByVal value As Date) As String
        ' The yyyy/MM/dd pattern pads the month and day to two digits, and with the invariant
        ' culture the separator is always a slash and the calendar Gregorian, whatever the
        ' machine's regional settings. Every caller passes .Date, so the value has no time part,
        ' and the pattern would drop one anyway.
        Return value.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Turns screen text into a bare numeric literal for formulas that compare without quotes.
    ''' </summary>
    Private Shared Function FormulaNumber(ByVal value As String) As String
        ' Parsing into a Long and writing it back with the invariant culture leaves only an
        ' optional minus sign and digits. NumberStyles.Integer allows surrounding spaces and a
        ' leading sign, so " -7 " gives -7 and 0042 gives 42. Empty text, decimals or grouped
        ' input such as 1,000 throw FormatException. Values past the Long range throw
        ' OverflowException.
        Return Long.Parse(value, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

End Class
