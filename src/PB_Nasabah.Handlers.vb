' Runs the loan realisation entry screen. Enter-key handlers move the user from field to field and
' call the HITUNG_ helpers. Saving goes through an authorisation check on the loan amount first.
' The print menu fills Crystal Reports vouchers from the form's text boxes. The handlers share
' form-level fields, namely Status, Autorizhed, Posted and the amounts Administrasi, Materai,
' Tabungan_Wajib and Bilangan. A voucher needs this call order: set the amounts and Bilangan, load
' the report into cryRpt, call GET_PARAMETER, then CrDBLogin, then print.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class PB_Nasabah
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every named parameter of whatever report is currently loaded in cryRpt, so it must run
    ''' after cryRpt.Load. Each block below looks up a parameter by name, adds one discrete value to
    ''' its current values and applies them. Only Alamat_Nasabah is guarded, so a report without
    ''' that parameter still gets all the others. A failure on any other name goes up to the caller.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Refreshes Naper, Alamat and Telpon from the System table before the next three blocks
        ' read them.
        GET_System()

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Any error setting this parameter is swallowed, so the remaining parameters are still
        ' applied.
        Try
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat_Nasabah")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = txtAlamat.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Catch ex As Exception

        End Try

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah_Pinjaman")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtPinjaman.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Date drops the time of day, so the report receives midnight of the realisation date.
        crParameterDiscreteValue.Value = txtRealisasi.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Adm")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Passes the formatted text, for example "200,000", rather than a number; the fee fields
        ' that follow work the same way.
        crParameterDiscreteValue.Value = txtAdmIDR.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Materai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtMaterai.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Notaris")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNotaris.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Asuransi")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtAsuransi.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tab_Wajib")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtTab_WajibIDR.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Adds the fee fields that the print handler set just before this call to the notary and
        ' insurance boxes. For example, 200,000 + 6,000 + 100,000 + 0 + 50,000 = 356,000. CDec
        ' raises on an empty notary or insurance box.
        crParameterDiscreteValue.Value = Administrasi + Materai + Tabungan_Wajib + CDec(txtNotaris.Text) + CDec(txtAsuransi.Text)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' The same journal number feeds both No_Trx and Jurnal_ID.
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Bilangan is set by the calling print handler, so each voucher gets its own amount in
        ' words.
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Reads company name, address and phone from the System table. If there are several rows the
    ''' last one wins; if there are none the previous values stay. Any error sets all three to "-"
    ''' instead.
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            Do While Reader.Read
                ' The fourth selected column (Promo) is never read here.
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' F5 always opens the customer search. Enter opens the search when the ID box is empty, and
    ''' otherwise looks up the typed ID through CEK_Nasabah.
    ''' </summary>
    Private Sub txtNo_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_ID.KeyDown
        Dim key As Keys
        key = e.KeyCode
        If key = Keys.F5 Then
            btnCari.PerformClick()
        End If

        If key = Keys.Enter Then
            If txtNo_ID.Text = "" Then
                btnCari.PerformClick()
            Else
                CEK_Nasabah()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A record still marked New with an account number was never saved, so it is deleted on close.
    ''' Once a save succeeds, Status becomes "Edit" and the record survives. The illustration rows
    ''' are cleared in every case.
    ''' </summary>
    Private Sub Piutang_B_Nasabah_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            If txtNo_Rek.Text <> "" Then
                DELETE_Nasabah()
            End If
        End If
        DELETE_Ilustrasi()
    End Sub
    ''' <summary>
    ''' Binds the cash account list and, for a new record, preselects the parent's default cash
    ''' account and draws a new number with GET_NUM before the lookup lists are filled.
    ''' </summary>
    Private Sub Piutang_B_Nasabah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        With cboAkun
            .DataSource = dtAkunKas
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
        End With
        If Status = "New" Then
            cboAkun.SelectedValue = MDI_Parent.Kas
            GET_NUM()
        End If
        SELECT_Jenis()
        SELECT_Sektor()
        SELECT_Alokasi()
        SELECT_Kelompok()
        Disable_Content()
        ' When opening data is locked, the "Data Lama" box is forced off, so every save is
        ' journaled. Otherwise it starts ticked and editable.
        If My.Settings.Data_Awal = "Locked" Then
            Chk_Lama.Checked = False
            Chk_Lama.Enabled = False
        Else
            Chk_Lama.Checked = True
            Chk_Lama.Enabled = True
        End If

        ' Reset so the first save always passes through Otorisasi. The admin percentage is
        ' restored from the last saved value.
        Autorizhed = False
        txtAdm.Text = My.Settings.PB_Last_Adm
    End Sub
    ''' <summary>
    ''' A threshold of 0 in settings skips authorisation. Otherwise a loan above the threshold opens
    ''' the Authorize form and leaves Autorizhed False, so no save happens here. For example, with a
    ''' threshold of 5,000,000, a loan of 10,000,000 opens the form, while 3,000,000 sets Autorizhed
    ''' and clicks Save. That click re-enters btnSimpan_Click, which now gets past its guard.
    ''' </summary>
    Private Sub Otorisasi()
        If My.Settings.PB_Otorisasi = 0 Then
            Autorizhed = True
        Else
            Autorizhed = False
            ' CDec raises on an empty loan box, and this runs outside the Try in btnSimpan_Click.
            If CDec(txtPinjaman.Text) > My.Settings.PB_Otorisasi Then
                With Authorize
                    .Source = "PB"
                    .Transaksi = "Realisasi Kredit"
                    .Nasabah = txtNama.Text
                    .Nominal = txtPinjaman.Text
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Else
                Autorizhed = True
            End If
        End If

        If Autorizhed Then
            btnSimpan.PerformClick()
        End If
    End Sub
    Private Sub txtBunga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        Dim key As Keys
        key = e.KeyCode

        ' Defaults a blank realisation date to today before moving focus to it.
        If key = Keys.Enter Then
            If txtRealisasi.Text = "" Then
                txtRealisasi.Text = DateTime.Today.Date
            End If
            txtRealisasi.Select()
        End If
    End Sub
    Private Sub txtBunga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBunga.KeyPress
        ' Keeps only digits, the dot and backspace (code 8). Any other key is replaced with
        ' character 0, which cancels it, so commas cannot be typed.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    Private Sub cboJenis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboJenis.KeyDown
        Dim key As Keys
        key = e.KeyCode

        ' A blank interest rate is defaulted from settings: "Menurun" takes PB_BM and any other
        ' type takes PB_BT.
        If key = Keys.Enter Then
            If txtBunga.Text = "" Then
                If cboJenis.Text = "Menurun" Then
                    txtBunga.Text = My.Settings.PB_BM
                Else
                    txtBunga.Text = My.Settings.PB_BT
                End If
            End If
            txtBunga.Select()
        End If
    End Sub
    Private Sub txtRealisasi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRealisasi.KeyDown
        Dim key As Keys
        key = e.KeyCode

        If key = Keys.Enter Then
            txtJW.Select()
        End If
    End Sub
    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        Dim key As Keys
        key = e.KeyCode

        ' A blank term keeps focus here and warns. Otherwise HITUNG_JT runs before the loan amount
        ' is entered.
        If key = Keys.Enter Then
            If txtJW.Text <> "" Then
                HITUNG_JT()
                txtPinjaman.Select()
            Else
                MsgBox("Masukan Jangka Waktu", vbExclamation)
            End If
        End If
    End Sub
    Private Sub txtJW_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJW.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    Private Sub txtPinjaman_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPinjaman.KeyDown
        Dim key As Keys
        key = e.KeyCode

        ' HITUNG_Angsuran runs only when a loan amount is present; a blank box keeps focus and
        ' warns.
        If key = Keys.Enter Then
            If txtPinjaman.Text <> "" Then
                HITUNG_Angsuran()
                txtAdm.Select()
            Else
                MsgBox("Masukkan Jumlah Pinjaman", vbExclamation)
            End If
        End If
    End Sub
    Private Sub txtPinjaman_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPinjaman.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    Private Sub txtAdm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdm.KeyDown
        Dim key As Keys
        key = e.KeyCode

        ' HITUNG_Adm sets Administrasi, which is shown rounded with thousands separators, for
        ' example 200000.4 becomes "200,000".
        If key = Keys.Enter Then
            If txtAdm.Text <> "" Then
                HITUNG_Adm()
                txtAdmIDR.Text = Format(CDec(Administrasi), "###,##0")
                txtMaterai.Select()
            Else
                MsgBox("Masukkan Persentase Administrasi", vbExclamation)
            End If
        End If
    End Sub
    Private Sub txtAdm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdm.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    Private Sub txtTab_Wajib_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab_Wajib.KeyDown
        Dim key As Keys
        key = e.KeyCode

        If key = Keys.Enter Then
            ' A blank box becomes "0", so the next check always passes and HITUNG_Tab_Wajib always
            ' runs on Enter.
            If txtTab_Wajib.Text = "" Then
                txtTab_Wajib.Text = "0"
            End If
            If txtTab_Wajib.Text <> "" Then
                HITUNG_Tab_Wajib()
                txtTab_WajibIDR.Text = Format(CDec(Tabungan_Wajib), "###,##0")
                txtJaminan.Select()
            End If
        End If
    End Sub
    Private Sub txtTab_Wajib_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTab_Wajib.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    ''' <summary>
    ''' Opens the customer form in new mode, tagged "PB", with its first option selected.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Nasabah
            .Status = "New"
            .Status_Form = "PB"
            .MdiParent = Me.MdiParent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Opens the customer list tagged "Piutang" for picking an existing customer.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Nasabah_List
            .Status_Form = "Piutang"
            .MdiParent = Me.MdiParent
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The first click with no authorisation goes only to Otorisasi. That call may click this
        ' button again once Autorizhed is True.
        If Autorizhed = False Then
            Otorisasi()
            Exit Sub
        End If

        Try
            ' Posted blocks any change. The "Data Lama" confirmation is asked only for new
            ' records, and answering No leaves everything untouched.
            If Not Posted Then
                If Chk_Lama.Checked Then
                    If Status = "New" Then
                        Msg = MsgBox("'Data Lama' Tercentang. Realisasi Kredit Ini Tidak Akan Dijurnal. Lanjutkan?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                        If Msg = vbNo Then
                            Exit Sub
                        End If
                    End If
                End If

                UPDATE_Piutang()

                ' For journaled saves, the displayed amounts are copied back into the shared
                ' fields. CDec parses the formatted text, for example "200,000".
                If Chk_Lama.Checked = False Then
                    Administrasi = CDec(txtAdmIDR.Text)
                    Materai = CDec(txtMaterai.Text)
                    Tabungan_Wajib = CDec(txtTab_WajibIDR.Text)
                End If

                LOG(Status, "Data Kredit", txtNo_Rek.Text, txtPinjaman.Text, "")

                MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
                ' After a successful save the record counts as saved, so close and cancel no
                ' longer delete it. Autorizhed is cleared so the next update is checked again. The
                ' loan type and admin percentage are kept as defaults for the next entry.
                Status = "Edit"
                btnSimpan.Text = "Update"
                Autorizhed = False
                My.Settings.PB_Last_Jenis = cboJenis.SelectedValue
                My.Settings.PB_Last_Adm = txtAdm.Text
                My.Settings.Save()
            Else
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            ' Shows the failing method's name with the message; nothing is rolled back here.
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        ' An unsaved new record is deleted, then the form is cleared and given a fresh number from
        ' GET_NUM.
        If Status = "New" Then
            If txtNo_Rek.Text <> "" Then
                DELETE_Nasabah()
            End If
        End If
        txtNo_Rek.Text = ""
        txtJurnal_ID.Text = ""
        Posted = False
        GET_NUM()
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()
        CLEAR_Text()
        Status = "New"
        Disable_Content()
        btnSimpan.Text = "Simpan"
    End Sub
    Private Sub btnNewRek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewRek.Click
        ' CEK_Saved sets Saved. An unsaved record is deleted only if the user answers Yes; on No
        ' the form stays as it is. In both cases Autorizhed is reset.
        CEK_Saved()

        If Saved = True Then
            BARU()
        Else
            Msg = MsgBox("Nasabah Belum Tersimpan. Apakah Anda Akan Menghapusnya?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If Msg = vbYes Then
                If Status = "New" Then
                    If txtNo_Rek.Text <> "" Then
                        DELETE_Nasabah()
                    End If
                End If
                BARU()
            End If
        End If
        Autorizhed = False
    End Sub
    Private Sub btnPrint_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
        ' Only the left button opens the print menu, at the click point relative to the button.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenu.Show(btnPrint, e.Location)
        End If
    End Sub
    Private Sub DetailNasabahKartuKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailNasabahKartuKreditToolStripMenuItem.Click
        ' The shared report form reads ReportType. It is an MDI child unless Mode is "Basic".
        ReportType = "PB Nasabah Detail"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub BuktiKasKeluarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiKasKeluarToolStripMenuItem.Click
        ' Text box values are converted into the shared numeric fields. Bilangan spells out the
        ' full loan amount in words for this voucher.
        Pinjaman = txtPinjaman.Text
        Administrasi = txtAdmIDR.Text
        Tabungan_Wajib = txtTab_WajibIDR.Text
        Materai = txtMaterai.Text
        ' The net cash paid out. For example, 10,000,000 − 200,000 − 100,000 = 9,700,000. Materai
        ' is read from its box, so the Jumlah parameter uses the current stamp duty.
        Penerimaan = Pinjaman - Administrasi - Tabungan_Wajib
        Bilangan = Terbilang(Pinjaman) & " Rupiah"

        ' GET_PARAMETER calls GET_System again, so the company details are read twice per print.
        GET_System()

        ' Closes the previously loaded report before another is loaded into the same cryRpt.
        cryRpt.Close()

        cryRpt.Load(Application.StartupPath & "\Report\rptPB_Kas_Keluar.rpt")

        GET_PARAMETER()

        CrDBLogin()
        ' The viewer also gets the report, while the next call sends it straight to the printer as
        ' one uncollated copy.
        CR.ReportSource = cryRpt

        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub
    Private Sub IlustrasiPembayaranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IlustrasiPembayaranToolStripMenuItem.Click
        ' The illustration rows are rebuilt before the report form opens, so it shows the current
        ' loan figures.
        DELETE_Ilustrasi()
        INSERT_Ilustrasi()

        ReportType = "PB Ilustrasi"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub BuktiKasMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiKasMasukToolStripMenuItem.Click
        Pinjaman = txtPinjaman.Text
        Administrasi = txtAdmIDR.Text
        Materai = txtMaterai.Text
        Tabungan_Wajib = txtTab_WajibIDR.Text
        ' Unlike the cash-out voucher, stamp duty is also deducted here. Bilangan is the fee
        ' total, for example 200,000 + 100,000 + 6,000 + 0 + 50,000 = 356,000, which matches the
        ' Jumlah parameter.
        Penerimaan = Pinjaman - Administrasi - Tabungan_Wajib - Materai
        Bilangan = Terbilang(Administrasi + Tabungan_Wajib + Materai + CDec(txtNotaris.Text) + CDec(txtAsuransi.Text)) & " Rupiah"

        GET_System()

        cryRpt.Close()

        cryRpt.Load(Application.StartupPath & "\Report\rptPB_Kas_Masuk.rpt")

        GET_PARAMETER()

        CrDBLogin()
        CR.ReportSource = cryRpt

        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub
    Private Sub txtMaterai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaterai.KeyDown
        Dim key As Keys
        key = e.KeyCode

        If key = Keys.Enter Then
            ' A blank box is set to 0 and focus stays here. A filled box is reformatted, for
            ' example "6000" becomes "6,000", and focus moves to the notary fee.
            If txtMaterai.Text = "" Then
                txtMaterai.Text = 0
                Materai = txtMaterai.Text
            Else
                Materai = txtMaterai.Text
                txtMaterai.Text = Format(CDec(Materai), "###,##0")
                txtNotaris.Select()
            End If
        End If
    End Sub
    Private Sub txtMaterai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterai.KeyPress
        ' Same key filter as the other amount boxes: digits, dot and backspace only.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
End Class
