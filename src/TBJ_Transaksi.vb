' Handles withdrawals from a term deposit: it looks up an account and its holder, computes what
' remains after the withdrawal, saves the transaction and can print a receipt through a Crystal
' report. In "New" status it first reserves a transaction number by inserting a placeholder row
' (GET_NUM, GET_NUM_JURNAL, INS_NUM). Saving later fills that row with UPDATE_Transaksi. Cancel,
' closing the form or changing the date deletes the placeholder so no half-filled row stays
' behind. Each database method opens the shared CONN and closes it again, and reads go through the
' shared Reader, so these calls run one after another and are never nested. The button flow, in
' order, is collateral check, then authorization, then save, print, log, reset and reserve the
' next number.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms

Public Class TBJ_Transaksi
    ''' <summary>
    ''' True once the amount may be saved without further approval; set by Otorisasi and cleared by
    ''' Load and CLEAR_Text.
    ''' </summary>
    Public Autorizhed As Boolean
    ''' <summary>
    ''' Only the value "New" is tested: it turns on number reservation, the maturity lookup and
    ''' placeholder deletion.
    ''' </summary>
    Public Status As String
    Dim Saldo_Lalu As Double
    Dim Nominal As Double
    Dim Saldo As Double
    Dim Normal_Post As String
    ''' <summary>
    ''' Remaining credit balance found by CEK_Jaminan; any value above zero blocks saving.
    ''' </summary>
    Dim Locked_Saldo As Double
    Dim No_Rek_Kredit As String
    ''' <summary>
    ''' Set by UPDATE_Transaksi and CEK_Jaminan when their query throws, so btnSimpan_Click can stop
    ''' before going on.
    ''' </summary>
    Dim Proses_Gagal As Boolean
    ''' <summary>
    ''' Builds the next number as the prefix (KodeCabang &amp; IDKomputer &amp; today as yyMMdd)
    ''' plus a zero-padded counter, taking the highest existing number with that prefix. MAX over no
    ''' matching rows gives DBNull, so the counter starts at 1.
    ''' </summary>
    Public Sub GET_NUM()
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBJ_Transaksi " & _
                                  "WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim resulttxt, tmp As String
        Dim panjang, result As Integer
        Dim dr As Object
        dr = cmd.ExecuteScalar
        If dr Is DBNull.Value Then
            result = 1
            resulttxt = 1
        Else
            ' Drops the first eight characters of the highest number and converts the rest to the
            ' counter. Example with KodeCabang "0", IDKomputer "1" on 240517: max "012405170007"
            ' gives "0007", which becomes 7, then 8.
            result = dr.Remove(0, 8)
            result = result + 1
            resulttxt = result.ToString
        End If
        ' Pads the counter to four digits: 8 becomes "0008", 42 becomes "0042". A counter of five
        ' or more digits leaves tmp unset, which concatenates as empty, so no padding is added.
        panjang = resulttxt.Length
        If panjang = 1 Then
            tmp = "000"
        ElseIf panjang = 2 Then
            tmp = "00"
        ElseIf panjang = 3 Then
            tmp = "0"
        ElseIf panjang = 4 Then
            tmp = ""
        End If
        resulttxt = ((My.Settings.KodeCabang & "") & My.Settings.IDKomputer) & Format(Date.Today, "yyMMdd") & tmp & (result.ToString)
        txtNo_Trx.Text = resulttxt
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Reserves the number from GET_NUM by inserting a row with only No_Trx and the default Kas_ID.
    ''' UPDATE_Transaksi later fills the remaining columns by that same No_Trx.
    ''' </summary>
    Public Sub INS_NUM()
        Dim Insert As New SqlCommand
        With Insert
            .Connection = CONN.Open
            .CommandText = "Insert Into TBJ_Transaksi (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Fills the customer detail boxes from TBLNasabah using txtNo_ID, so CEK_Rekening must run
    ''' first to set that ID. Appending "" turns DBNull columns into empty text. Any error is
    ''' swallowed and the boxes stay as they were.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim CMD_Nasabah As New SqlCommand
        With CMD_Nasabah
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah " & _
                                 "WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            Try
                Reader = CMD_Nasabah.ExecuteReader
                If Reader.Read Then
                    txtNo_Identitas.Text = Reader("No_Identitas") & ""
                    txtNama.Text = Reader("Nama_Nasabah") & ""
                    txtAlamat.Text = Reader("Alamat") & ""
                    txtKota.Text = Reader("Kota") & ""
                    txtProv.Text = Reader("Provinsi") & ""
                    txtPekerjaan.Text = Reader("Pekerjaan") & ""
                    txtPhone.Text = Reader("Telephone") & ""
                    txtTempat_L.Text = Reader("TempatLahir") & ""
                    txtTanggal_L.Text = Reader("TanggalLahir") & ""
                    txtAgama.Text = Reader("Agama") & ""
                    txtSex.Text = Reader("Sex") & ""
                End If
                CONN.Close()
            Catch
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Loads the account by txtNo_Rek and sets txtNo_ID. For a new transaction it also shows the
    ''' deposit and due dates and defaults the withdrawal to the whole balance.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmd_cek As New SqlCommand
        With cmd_cek
            .Connection = CONN.Open
            .CommandText = "Select * From TBJ_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = cmd_cek.ExecuteReader
                If Reader.Read Then
                    txtNo_ID.Text = Reader.Item("No_ID")
                    If Status = "New" Then
                        dtTglSimpan.Text = Reader.Item("Tgl_Simpan")
                        dtJT.Text = Reader.Item("JT")
                        Dim tgl As Date = dtJT.Text
                        ' A due date still in the future only warns. Answering Yes continues with
                        ' the withdrawal, and No leaves the amount fields unfilled.
                        If DateTime.Today.Date < tgl Then
                            Msg = MsgBox("Nasabah Belum Jatuh Tempo. Lanjutkan Penarikan?", vbYesNo + vbCritical, "")
                            If Msg = MsgBoxResult.No Then Exit Sub
                        End If
                        ' The balance is read from column ordinal 11 of the query, not by name.
                        ' Both previous balance and withdrawal get it, so HITUNG_Saldo shows a
                        ' remaining balance of 0.
                        txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(11)), "###,##0")
                        txtNominal.Text = Format(CDec(Reader.GetValue(11)), "###,##0")
                        HITUNG_Saldo()
                        txtPenalti.Select()
                    End If
                Else
                    MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                End If
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Computes the remaining balance as previous balance minus withdrawal. Example: 1,000,000 less
    ''' 250,000 shows 750,000. Text that does not parse counts as a withdrawal of 0.
    ''' </summary>
    Public Sub HITUNG_Saldo()
        Saldo_Lalu = txtSaldo_Lalu.Text
        If txtNominal.Text <> "" Then
            If Not Double.TryParse(txtNominal.Text, Nominal) Then Nominal = 0
        Else
            ' Setting the text raises TextChanged, which calls this method again with "0" in the
            ' box.
            txtNominal.Text = 0
        End If
        Saldo = Saldo_Lalu - Nominal
        ' Example: a balance of 1,000,000 and a withdrawal of 1,500,000 gives -500,000. The amount
        ' is then cut back to the balance. That assignment raises TextChanged, which runs this
        ' method again. Because Saldo is a field, the value written below is the one that inner
        ' call computed.
        If Saldo < 0 Then
            MsgBox("Penarikan melebihi jumlah simpanan yang dimiliki. Jumlah penarikan akan disesuaikan.", MsgBoxStyle.OkOnly)
            txtNominal.Text = Format(CDec(Saldo_Lalu), "###,##0")
            txtNominal.SelectAll()
        End If
        txtSaldo.Text = Format(CDec(Saldo), "###,##0")
    End Sub
    ''' <summary>
    ''' Writes the entered values into the row reserved by INS_NUM. Penalti must hold a number here,
    ''' which the Enter handlers for txtKeterangan and txtPenalti provide by filling in "0".
    ''' </summary>
    Public Sub UPDATE_Transaksi()
        Dim CMD_Update As New SqlCommand
        With CMD_Update
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Penalti", Convert.ToDecimal(txtPenalti.Text))
            .CommandText = "UPDATE TBJ_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx," & _
                            "Jumlah=@Jumlah,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,Penalti=@Penalti WHERE No_Trx=@No_Trx"
        End With
        ' Cleared before each attempt so btnSimpan_Click sees only the result of this save.
        Proses_Gagal = False
        Try
            CMD_Update.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            Proses_Gagal = True
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    Public Sub SIMPAN()
        UPDATE_Transaksi()
    End Sub
    ''' <summary>
    ''' Resets every input for the next transaction and clears Autorizhed. txtNo_Trx is emptied
    ''' before the date is reset: if that raises dtTanggal_ValueChanged in "New" status, a fresh
    ''' number is reserved without deleting anything.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        dtTanggal.Value = DateTime.Today.Date
        txtNo_Rek.Text = ""
        ' Previous balance is zeroed before the amount, because setting txtNominal runs
        ' HITUNG_Saldo, which converts txtSaldo_Lalu.
        txtSaldo_Lalu.Text = 0
        txtNominal.Text = 0
        txtSaldo.Text = 0
        txtKeterangan.Text = ""
        txtPenalti.Text = ""
        dtTglSimpan.Text = DateTime.Today.Date
        dtJT.Text = DateTime.Today.Date
        txtNo_ID.Text = ""
        txtNo_Identitas.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtKota.Text = ""
        txtProv.Text = ""
        txtPekerjaan.Text = ""
        txtPhone.Text = ""
        txtTempat_L.Text = ""
        txtTanggal_L.Text = ""
        txtAgama.Text = ""
        txtSex.Text = ""
        Autorizhed = False
    End Sub
    ''' <summary>
    ''' Removes the row for the current txtNo_Trx; called to discard an unused placeholder.
    ''' </summary>
    Public Sub DELETE_Transaksi()
        Dim CMD_Delete As New SqlCommand
        With CMD_Delete
            .Connection = CONN.Open
            .CommandText = "DELETE From TBJ_Transaksi Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With
        Try
            CMD_Delete.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    Public Sub Disable_Content()
        dtTanggal.Enabled = False
        txtNo_Rek.Enabled = False
        txtNominal.Enabled = False
    End Sub
    Public Sub Enable_Content()
        dtTanggal.Enabled = True
        txtNo_Rek.Enabled = True
        txtNominal.Enabled = True
    End Sub
    ''' <summary>
    ''' Looks for a loan that uses this account as collateral. If none is found, Locked_Saldo is set
    ''' to 0, so an earlier value cannot block this account. No_Rek_Kredit is only updated when a
    ''' row exists.
    ''' </summary>
    Public Sub CEK_Jaminan()
        Dim Command As New SqlCommand
        With Command
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBJ_Jaminan WHERE No_Rek_Tab=@No_Rek_Tab"
            .Parameters.AddWithValue("@No_Rek_Tab", txtNo_Rek.Text)
        End With
        Proses_Gagal = False
        Try
            Reader = Command.ExecuteReader
            If Reader.Read Then
                Locked_Saldo = Reader.Item("Saldo_Kredit")
                No_Rek_Kredit = Reader.Item("No_Rek_Kredit")
            Else
                Locked_Saldo = 0
            End If
        Catch ex As Exception
            Proses_Gagal = True
            MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, vbCritical)
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' "Auto" is put in place of a journal number and saved as the Jurnal_ID value.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub
    ''' <summary>
    ''' Passes form and company values into the loaded report's named parameters. Each block looks
    ''' up the parameter, adds one discrete value to its current values and applies them. cryRpt
    ''' must already be loaded and Bilangan already set, as btnSimpan_Click does.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()
        'Naper
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Alamat
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Telpon
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Username
        crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Username
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'No_Rek
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Nama
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'No_Trx
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Tgl_Trx
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Jumlah
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        ' Net amount paid out: withdrawal minus penalty. Example: 5,000,000 with a 50,000 penalty
        ' gives 4,950,000.
        crParameterDiscreteValue.Value = Convert.ToDecimal(txtNominal.Text) - Convert.ToDecimal(txtPenalti.Text)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        ' Penarikan and Penalti are set inside their own Try blocks with empty handlers. A failure
        ' on either is ignored and the remaining parameters are still set.
        Try
            'Penarikan
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Penarikan")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtNominal.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Catch ex As Exception

        End Try
        Try
            'Penalti
            crParameterFieldLocation = crParameterFieldDefinitions.Item("Penalti")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterDiscreteValue.Value = txtPenalti.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Catch ex As Exception

        End Try
        'Jurnal_ID
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Terbilang
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Loads company name, address and phone into shared variables for the report. The loop keeps
    ''' the values of the last row read. On error each value becomes "-".
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand()
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            While Reader.Read
                Naper = Reader.GetValue(0) 'Nama_Perusahaan
                Alamat = Reader.GetValue(1)  'Alamat
                Telpon = Reader.GetValue(2) 'No_Telp
            End While
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Enter on an empty account box opens the search list, as F5 does. Otherwise, with AutoNum on,
    ''' the number is left-padded to eight digits ("123" becomes "00000123") before the lookups.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0")
                End If
                ' CEK_Rekening must run before CEK_Nasabah because it sets the txtNo_ID that
                ' CEK_Nasabah searches by.
                CEK_Rekening()
                CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A form closed while still "New" has an unsaved placeholder row, which is removed here.
    ''' </summary>
    Private Sub TBJ_Transaksi_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            DELETE_Transaksi()
        End If
    End Sub

    ''' <summary>
    ''' "New" reserves a number and focuses the account box. Otherwise editing is allowed only when
    ''' Editing is True, and the inputs are disabled when it is not.
    ''' </summary>
    Private Sub TBJ_Transaksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If Status = "New" Then
            Enable_Content()
            GET_NUM()
            GET_NUM_JURNAL()
            INS_NUM()
            txtNo_Rek.Select()
        Else
            If Editing = True Then
                Enable_Content()
                dtTanggal.Enabled = True
                txtNo_Rek.Select()
            Else
                MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
                Disable_Content()
            End If
        End If
        Autorizhed = False
    End Sub

    ''' <summary>
    ''' Puts "0" in an empty amount before moving focus to it.
    ''' </summary>
    Private Sub cboJenis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                txtNominal.Text = 0
            End If
            txtNominal.Select()
        End If
    End Sub
    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub
    ''' <summary>
    ''' In "New" status a date change throws away the reserved row and reserves another. The guard
    ''' skips the delete when no number is held yet, as during CLEAR_Text.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            If txtNo_Trx.Text <> "" Then
                DELETE_Transaksi()
            End If
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub
    ''' <summary>
    ''' After recomputing, the amount is shown again in ###,##0 form. Example: "1500000" becomes
    ''' "1,500,000".
    ''' </summary>
    Private Sub txtNominal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                txtNominal.Text = 0
            End If
            HITUNG_Saldo()
            txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
            txtKeterangan.Select()
        End If
    End Sub
    Private Sub txtNominal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub
    ''' <summary>
    ''' Only digits, '.', '-' and Backspace (code 8) are let through. Any other key is replaced by
    ''' Chr(0), so a letter or a comma typed here is dropped.
    ''' </summary>
    Private Sub txtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        If InStr("0123456789.-", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' Enter fills a default description with the customer name and sets an empty penalty to 0.
    ''' Only then are Save and Cancel enabled.
    ''' </summary>
    Private Sub txtKeterangan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKeterangan.Text = "" Then
                txtKeterangan.Text = "Penarikan Deposito AN. " & txtNama.Text & ""
            End If
            If txtPenalti.Text = "" Then
                txtPenalti.Text = 0
            End If
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A threshold of 0 means no authorization is needed. Otherwise an amount above the threshold
    ''' opens the Authorize form and returns without saving. Example: with threshold 10,000,000, an
    ''' amount of 12,000,000 opens the form and 8,000,000 is approved here.
    ''' </summary>
    Private Sub Otorisasi()
        If My.Settings.TBJ_Otorisasi = 0 Then
            Autorizhed = True
        Else
            Autorizhed = False
            If Convert.ToDouble(Convert.ToDecimal(txtNominal.Text)) > My.Settings.TBJ_Otorisasi Then
                With Authorize
                    .Source = "TBJ"
                    .Transaksi = "Penarikan Deposito"
                    .Nasabah = txtNama.Text
                    .Nominal = txtNominal.Text
                    .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Else
                Autorizhed = True
            End If
        End If
        If Autorizhed = True Then
            ' Clicking Save again runs btnSimpan_Click a second time. It repeats the collateral
            ' check and then takes the save branch, because Autorizhed is now True.
            btnSimpan.PerformClick()
        End If
    End Sub
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The collateral check runs before authorization on every click, including the click that
        ' Otorisasi triggers.
        CEK_Jaminan()
        If Proses_Gagal Then Exit Sub
        If Locked_Saldo > 0 Then
            MsgBox("Transaksi Tidak Dapat Dilanjutkan " & vbNewLine & "Deposito Ini Dijadikan Jaminan Kredit Nomor " & _
                   No_Rek_Kredit & " Dengan Sisa Kredit " & Locked_Saldo & ".", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Autorizhed = False Then
            Otorisasi()
        Else
            SIMPAN()
            If Proses_Gagal Then Exit Sub
            ' Both prompts ask the same question. Auto_Print only decides whether Yes or No is the
            ' default button.
            If My.Settings.Auto_Print = True Then
                Msg = MsgBox("Print Transaksi?", vbQuestion + MsgBoxStyle.YesNo)
            Else
                Msg = MsgBox("Print Transaksi?", vbQuestion + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            End If
            If Msg = vbYes Then
                ' The amount in words uses the withdrawal converted to a whole number, followed by
                ' " Rupiah".
                Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(txtNominal.Text))) & " Rupiah"
                GET_System()
                ' The report is closed and reloaded from the Report folder before the parameters
                ' are applied, so GET_PARAMETER works on a freshly loaded file. One copy is sent
                ' to the printer.
                cryRpt.Close()
                cryRpt.Load(Application.StartupPath & "\Report\rptTBJ_Penarikan.rpt")
                GET_PARAMETER()
                CrDBLogin()
                CR.ReportSource = cryRpt
                cryRpt.PrintToPrinter(1, False, 1, 0)
            End If
            ' The log entry is written whether or not a receipt was printed.
            LOG("Insert", "Penarikan Deposito", txtNo_Rek.Text, txtNominal.Text, "")
            CLEAR_Text()
            btnSimpan.Enabled = False
            btnBatal.Enabled = False
            dtTanggal.Select()
            Status = "New"
            ' CLEAR_Text may already have reserved a number through the date change, so a new one
            ' is reserved only when the box is still empty.
            If txtNo_Trx.Text = "" Then
                GET_NUM()
                GET_NUM_JURNAL()
                INS_NUM()
            End If
            Autorizhed = False
        End If
    End Sub
    ''' <summary>
    ''' Deletes the unsaved placeholder, then resets the form and reserves a fresh number the same
    ''' way a completed save does.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        If Status = "New" Then
            DELETE_Transaksi()
        End If
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Status = "New"
        If txtNo_Trx.Text = "" Then
            GET_NUM()
            GET_NUM_JURNAL()
            INS_NUM()
        End If
        Posted = False
    End Sub
    ''' <summary>
    ''' Opens the account list with Status_Form "From Transaksi". It is attached to MDI_Parent
    ''' unless Mode is "Basic".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With TBJ_Nasabah_List
            .Status_Form = "From Transaksi"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Points Sumber at the same report file used for printing before Edit_layout runs.
    ''' </summary>
    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptTBJ_Penarikan.rpt"
        Edit_layout()
    End Sub

    ''' <summary>
    ''' Enter sets an empty penalty to 0 so the decimal conversions on save and print get a number.
    ''' </summary>
    Private Sub txtPenalti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPenalti.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPenalti.Text = "" Then
                txtPenalti.Text = 0
            End If
            txtKeterangan.Select()
        End If
    End Sub
End Class
