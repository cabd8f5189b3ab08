' Records a member's savings deposit: a member number is looked up, the previous balance for the
' chosen savings type is shown, and the typed amount is added to it. Saving writes a transaction
' row and can print a receipt through Crystal Reports. A new entry gets a number built from branch
' code, computer ID, today's date and a four-digit counter. INS_NUM inserts a row holding only
' that number, and UPDATE_Simpanan then fills it in. The methods share CONN, the Reader field and
' the SimpanGagal flag, which stops btnSimpan_Click when a database step fails.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Public Class Anggota_Simpanan
    Public Status As String
    Public SaldoLalu, Nominal, Saldo As Double
    ''' <summary>
    ''' Set by INS_NUM and UPDATE_Simpanan when their command throws; btnSimpan_Click resets it to
    ''' False before each save and checks it after each step.
    ''' </summary>
    Private SimpanGagal As Boolean
    'Membuat No Transaksi Otomatis
    Sub GET_NUM()
        Dim ZERO As String
        Dim len As Integer
        Dim num As String
        Dim strid As String
        Dim number As Integer
        ' The LIKE prefix limits the search to numbers issued today by this branch and computer,
        ' so the counter restarts at 1 each day.
        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM Anggota_Simpanan WHERE NoTrx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim dr As Object = cmd.ExecuteScalar
        ' No matching row makes MAX return DBNull, which starts the counter at 1.
        If (dr Is DBNull.Value) Then
            number = 1
            strid = 1
        Else
            ' Removing the first eight characters leaves only the counter if branch code plus
            ' computer ID take two characters besides the six date digits. For example, a maximum
            ' ending in 0041 gives 41, then 42.
            number = CInt(dr.Remove(0, 8))
            number += 1
            strid = number.ToString
        End If

        ' Pads the counter to four digits: 7 becomes "0007" and 42 becomes "0042". A five-digit
        ' counter matches no branch, so ZERO stays Nothing and the counter is appended without
        ' padding.
        len = strid.Length
        If len = 1 Then
            ZERO = "000"
        ElseIf len = 2 Then
            ZERO = "00"
        ElseIf len = 3 Then
            ZERO = "0"
        ElseIf len = 4 Then
            ZERO = ""
        End If
        num = (My.Settings.KodeCabang & "") + My.Settings.IDKomputer + Format(DateTime.Today, "yyMMdd") + ZERO + number.ToString

        txtNo_Trx.Text = num
        CONN.Close()
    End Sub
    'Menyimpan Nomor Transaksi
    Sub INS_NUM()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' Reserves the number with a row that has only NoTrx; UPDATE_Simpanan fills in the
            ' other columns later.
            .CommandText = "Insert Into Anggota_Simpanan (NoTrx) VALUES(@NoTrx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                SimpanGagal = True
                CONN.Close()
            End Try
        End With
    End Sub
    Sub CEK_Anggota()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From Anggota_Daftar_Q Where NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
            Try
                Reader = cmd.ExecuteReader
                ' A match shows the name and moves focus to the savings type. The connection is
                ' closed before CEK_Simpanan, which calls CONN.Open again and re-reads the same
                ' member row for the balance.
                If Reader.Read = True Then
                    txtNama.Text = Reader.Item("Nama")
                    cboJenis.Focus()
                    CONN.Close()
                    CEK_Simpanan()
                Else
                    txtNama.Text = ""
                    txtSaldo_Lalu.Text = ""
                    MsgBox("Anggota tidak ditemukan. Masukkan kembali Nomor Anggota, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                    CONN.Close()
                End If
            Catch ex As Exception
                MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
    Public Sub CEK_Simpanan()
        ' An empty member number does nothing. This matters because binding cboJenis in the Load
        ' handler raises SelectedIndexChanged before any member is entered.
        If txtNoAnggota.Text = "" Then
        Else
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = "Select * From Anggota_Daftar_Q Where NoAnggota=@NoAnggota"
                .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
                Try
                    Reader = cmd.ExecuteReader
                    If Reader.Read = True Then
                        ' Picks the balance column for the selected type code: 1 reads SP, 2 reads
                        ' SW, 3 reads SS. Any other code keeps the text already in the box.
                        If cboJenis.SelectedValue = 1 Then
                            txtSaldo_Lalu.Text = Reader.Item("SP")
                        ElseIf cboJenis.SelectedValue = 2 Then
                            txtSaldo_Lalu.Text = Reader.Item("SW")
                        ElseIf cboJenis.SelectedValue = 3 Then
                            txtSaldo_Lalu.Text = Reader.Item("SS")
                        End If
                        ' Reformats with group separators, e.g. 1500000 shows as 1,500,000 under a
                        ' comma-grouping culture.
                        txtSaldo_Lalu.Text = Format(CDec(txtSaldo_Lalu.Text), "###,##0")
                        txtNominal.Select()
                    Else
                        MsgBox("Anggota tidak ditemukan. Masukkan kembali Nomor Anggota, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                    End If
                    CONN.Close()
                Catch ex As Exception
                    MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
                    CONN.Close()
                End Try
            End With
        End If
    End Sub
    Public Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlCommand
            cmdJenis.Connection = CONN.Open
            cmdJenis.CommandType = CommandType.Text
            cmdJenis.CommandText = "Select * From Anggota_Simpanan_Jenis"
            daJenis = New SqlDataAdapter(cmdJenis)
            ' Clearing first stops a repeated call from appending the type rows a second time into
            ' MDT_Jenis.
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            CONN.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    Public Sub HITUNG_Saldo()
        ' Runs only when both boxes parse as numbers; otherwise the last computed balance stays on
        ' screen.
        If Not IsNumeric(txtNominal.Text) Or Not IsNumeric(txtSaldo_Lalu.Text) Then
        Else
            ' The formatted balance text is parsed back with the current culture. For example,
            ' 1,500,000 plus a nominal of 250000 gives 1,750,000.
            SaldoLalu = txtSaldo_Lalu.Text
            Nominal = txtNominal.Text
            Saldo = SaldoLalu + Nominal
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
        End If
    End Sub
    Public Sub UPDATE_Simpanan()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Update Anggota_Simpanan Set TglTrx=@TglTrx, NoAnggota=@NoAnggota, SP=@SP,SW=@SW,SS=@SS,Jurnal_ID=@Jurnal_ID WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglTrx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
            ' Only the column matching the chosen type gets the amount and the other two get 0, so
            ' each row records one kind of savings.
            If cboJenis.SelectedValue = 1 Then
                .Parameters.AddWithValue("@SP", Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))
                .Parameters.AddWithValue("@SW", 0)
                .Parameters.AddWithValue("@SS", 0)
            ElseIf cboJenis.SelectedValue = 2 Then
                .Parameters.AddWithValue("@SP", 0)
                .Parameters.AddWithValue("@SW", Convert.ToDecimal(txtNominal.Text))
                .Parameters.AddWithValue("@SS", 0)
            ElseIf cboJenis.SelectedValue = 3 Then
                .Parameters.AddWithValue("@SP", 0)
                .Parameters.AddWithValue("@SW", 0)
                .Parameters.AddWithValue("@SS", Convert.ToDecimal(txtNominal.Text))
            End If
            ' The journal account comes from cboAkun, which defaults to MDI_Parent.Kas when the
            ' form loads.
            .Parameters.AddWithValue("@Jurnal_ID", cboAkun.SelectedValue)
            .Parameters.AddWithValue("@NoTrx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                SimpanGagal = True
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Resets the entry fields and the date to today. The savings type and account selections are
    ''' left as they are.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtJurnal_ID.Text = ""
        txtNo_Trx.Text = ""
        dtTanggal.Value = DateTime.Today
        txtNoAnggota.Text = ""
        txtNama.Text = ""
        txtSaldo_Lalu.Text = ""
        txtNominal.Text = ""
        txtSaldo.Text = ""
    End Sub
    'Proses Log
    Sub Insert_Log()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The VALUES list is positional, so the Log table's columns must be in the order date,
            ' time, user, description.
            .CommandText = "INSERT INTO Log VALUES (@Tanggal,@Jam,@Username,@Keterangan)"
            .Parameters.AddWithValue("@Tanggal", Format(DateTime.Today.Date, "yyyy-MM-dd"))
            ' The time is written as hours and minutes joined by a hyphen, not a colon.
            .Parameters.AddWithValue("@Jam", Format(Now, "HH-mm"))
            .Parameters.AddWithValue("@Username", Username)
            .Parameters.AddWithValue("@Keterangan", Keterangan_Log)
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    'Saat Print Crystal Report
    Sub GET_PARAMETER()
        ' Each block below follows the same steps: look up a report parameter by name, take its
        ' current values, add one discrete value and apply it. The names must match the parameters
        ' defined in the loaded report.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Refreshes Naper, Alamat and Telpon from the System table before they are passed to the
        ' report.
        GET_System()
        'Naper
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Alamat
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Telpon
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'No Anggota
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Anggota")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNoAnggota.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Nama
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'No Trx
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Tanggal
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Simpanan
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jenis")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = cboJenis.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Jumlah
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Passes the nominal as the formatted text from the box, not as a number.
        crParameterDiscreteValue.Value = txtNominal.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Terbilang
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Bilangan is the spelled-out amount that btnSimpan_Click sets before calling this method.
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            ' Only the first three columns are kept, and with several rows the last row's values
            ' win.
            Do While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            Loop
        Catch ex As Exception
            ' On a read error the header values become "-" so the receipt can still print.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
    Private Sub Anggota_Simpanan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' Only a new entry gets a fresh transaction number and the savings type list; binding the
        ' list also selects its first type.
        If Status = "New" Then
            GET_NUM()
            SELECT_Jenis()
            With cboJenis
                .DataSource = dsJenis.Tables("MDT_Jenis")
                .DisplayMember = "Jenis"
                .ValueMember = "Kode"
            End With
        End If
        With cboAkun
            .DataSource = dtAkunKas
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        Dim F As Anggota_List
        ' Uses the form's default instance and sets Status_Form to "From Simpanan". It is shown as
        ' an MDI child unless Mode is "Basic".
        F = Anggota_List
        F.Status_Form = "From Simpanan"
        If Mode <> "Basic" Then
            F.MdiParent = MDI_Parent
        End If
        F.Show()
        F.Focus()
    End Sub

    Private Sub cboJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
        CEK_Simpanan()
    End Sub

    Private Sub txtNominal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtNominal.Text) Then
            HITUNG_Saldo()
            ' Formatting the nominal raises TextChanged, which runs HITUNG_Saldo again on the
            ' formatted text. Save is enabled only after Enter on a numeric amount.
            txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub
    Private Sub txtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        ' InStr returns 0 for any character other than a digit or dot. Such keys are swallowed by
        ' setting KeyChar to the null character, except backspace (Chr 8).
        Select Case InStr("0123456789.", e.KeyChar)
            Case 0
                If Not e.KeyChar = Chr(8) Then e.KeyChar = vbNullChar
        End Select
    End Sub

    Private Sub txtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub

    Private Sub txtNoAnggota_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoAnggota.KeyDown
        ' Enter with an empty number opens the member search, Enter with a number looks it up, and
        ' F5 always opens the search.
        If e.KeyCode = Keys.Enter Then
            If txtNoAnggota.Text = "" Then
                btnCari.PerformClick()
            Else
                CEK_Anggota()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        SimpanGagal = False
        If Status = "New" Then
            ' INS_NUM must run before UPDATE_Simpanan. The update matches on NoTrx and changes
            ' nothing if the row was never inserted. Once inserted, a retry after a failed update
            ' only updates it.
            INS_NUM()
            If SimpanGagal Then Exit Sub
            ' Marks the row as existing so a retry in the same session skips the insert.
            Status = "Edit"
        End If
        UPDATE_Simpanan()
        If SimpanGagal Then Exit Sub
        ' Logging runs only after both database steps succeed.
        LOG("Insert", "Simpanan Anggota", txtNo_Trx.Text & " Anggota:" & txtNoAnggota.Text, CDbl(txtNominal.Text), cboJenis.Text)
        ' Without auto print the question defaults to No (second button); with it, Yes is the
        ' default.
        If My.Settings.Auto_Print = False Then
            Msg = MsgBox("Data Tersimpan Print Bukti?", vbYesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2)
        Else
            Msg = MsgBox("Data Tersimpan Print Bukti?", vbYesNo + MsgBoxStyle.Question)
        End If
        If Msg = MsgBoxResult.Yes Then
            ' Convert.ToInt64 rounds the amount to a whole number before it is spelled out, and "
            ' Rupiah" is appended.
            Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))) + " Rupiah"
            GET_System()
            ' Closes the previously loaded report before loading the receipt template from the
            ' Report folder under the program's start directory.
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Simpanan_Bukti.rpt")
            GET_PARAMETER()
            CrDBLogin()
            CR.ReportSource = cryRpt
            cryRpt.PrintToPrinter(1, False, 1, 0)
        End If
        ' The form then returns to new-entry mode, refreshes the savings list form and generates
        ' the next number for the following deposit.
        CLEAR_Text()
        btnSimpan.Enabled = False
        Status = "New"
        Anggota_Simpanan_List.btnRefresh.PerformClick()
        GET_NUM()
        txtNoAnggota.Select()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
