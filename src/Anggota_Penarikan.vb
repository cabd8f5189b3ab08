' Windows form that records a withdrawal from a member's savings and can print a receipt for it. A
' transaction number is built from branch code, computer ID and today's date when the form loads
' and again after each save. Entering a member number fills in the name, and choosing a savings
' type loads that type's balance, from which the typed amount is subtracted as it is typed. Saving
' inserts a row holding only the number, fills it by update, logs the entry and can print a
' Crystal Reports voucher. The CONN connection, Reader and report objects come from outside this
' class, and each routine opens and closes CONN itself.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class Anggota_Penarikan
    ''' <summary>
    ''' "New" means no row exists yet for the current number; btnSimpan_Click sets "Edit" after the
    ''' insert succeeds and "New" again after a full save.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Filled by HITUNG_Saldo from the form's text boxes; Saldo is the balance left after the
    ''' withdrawal and is never below zero.
    ''' </summary>
    Public SaldoLalu, Nominal, Saldo As Double
    ''' <summary>
    ''' Set by INS_NUM or UPDATE_Simpanan when their command throws, and cleared at the start of
    ''' each save, so btnSimpan_Click can stop before the next step.
    ''' </summary>
    Private SimpanGagal As Boolean

    ''' <summary>
    ''' Finds the highest NoTrx that starts with today's prefix, adds one and pads it to four
    ''' digits, so numbers restart at 0001 on each new day or computer.
    ''' </summary>
    Sub GET_NUM()
        Dim cmd As New SqlClient.SqlCommand
        Dim MaxNum As Integer
        Dim StrNum As String
        Dim StrNol As String = ""
        Dim lengthNum As Integer

        cmd.CommandText = "SELECT MAX([NoTrx]) AS MaxID FROM Anggota_Simpanan WHERE NoTrx LIKE @Prefix"
        ' The trailing % makes LIKE match every number with this branch, computer and date prefix.
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        cmd.Connection = CONN.Open

        Dim oValue As Object = cmd.ExecuteScalar()

        ' MAX over no matching rows gives NULL, so the first transaction of the day gets number 1.
        If oValue Is DBNull.Value Then
            MaxNum = 1
            StrNum = 1
        Else
            ' Drops the first nine characters and parses the rest as the counter, e.g. a
            ' nine-character prefix followed by "0041" gives 41, then 42.
            MaxNum = CType(oValue.Remove(0, 9), Integer)
            MaxNum = MaxNum + 1
            StrNum = MaxNum.ToString
        End If

        lengthNum = StrNum.Length

        ' Pads to four digits: 42 has length 2, so "00" is added and the number ends in "0042"; at
        ' five or more digits StrNol stays empty and nothing is added.
        If lengthNum = 1 Then
            StrNol = "000"
        ElseIf lengthNum = 2 Then
            StrNol = "00"
        ElseIf lengthNum = 3 Then
            StrNol = "0"
        ElseIf lengthNum = 4 Then
            StrNol = ""
        End If

        ' The counter is rebuilt from MaxNum, not StrNum, so the case where StrNum was set
        ' directly also works.
        StrNum = My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") & StrNol & MaxNum.ToString

        txtNo_Trx.Text = StrNum
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Inserts a row holding only the transaction number; UPDATE_Simpanan fills in the other
    ''' columns afterwards.
    ''' </summary>
    Sub INS_NUM()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into Anggota_Simpanan (NoTrx) VALUES(@NoTrx)"

            .Parameters.Clear()
            .Parameters.AddWithValue("@NoTrx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch myerror As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & myerror.Message, MsgBoxStyle.Critical)
                SimpanGagal = True
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Looks up the typed member number; on a match shows the name and moves on to the balance,
    ''' otherwise clears the name and balance and warns.
    ''' </summary>
    Sub CEK_Anggota()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From Anggota_Daftar_Q Where NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read Then
                    txtNama.Text = Reader("Nama")
                    cboJenis.Focus()
                    ' CONN is closed before CEK_Simpanan runs because that routine opens CONN
                    ' again and reads through the shared Reader.
                    CONN.Close()

                    CEK_Simpanan()
                Else
                    txtNama.Text = ""
                    txtSaldo_Lalu.Text = ""
                    MsgBox("Anggota tidak ditemukan. Masukkan kembali Nomor Anggota, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                    CONN.Close()
                End If
            Catch myerror As Exception
                MsgBox("Program Error" & myerror.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Loads the previous balance for the selected savings type; the empty check matters because
    ''' binding cboJenis in Load raises SelectedIndexChanged before any member is entered.
    ''' </summary>
    Sub CEK_Simpanan()
        If txtNoAnggota.Text <> "" Then
            Dim cmd As New SqlClient.SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = "Select * From Anggota_Daftar_Q Where NoAnggota=@NoAnggota"
                .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
                Try
                    Reader = cmd.ExecuteReader
                    If Reader.Read Then
                        ' Kode values 1, 2 and 3 of the savings type table pick the SP, SW or SS
                        ' balance column; UPDATE_Simpanan uses the same mapping.
                        If cboJenis.SelectedValue = 1 Then
                            txtSaldo_Lalu.Text = Reader("SP")
                        ElseIf cboJenis.SelectedValue = 2 Then
                            txtSaldo_Lalu.Text = Reader("SW")
                        ElseIf cboJenis.SelectedValue = 3 Then
                            txtSaldo_Lalu.Text = Reader("SS")
                        End If
                        ' Reformats with thousands grouping, e.g. 1500000 shows as "1,500,000"
                        ' under a culture that groups with commas.
                        txtSaldo_Lalu.Text = Format(CDec(txtSaldo_Lalu.Text), "###,##0")
                        txtNominal.Select()
                    Else
                        MsgBox("Anggota tidak ditemukan. Masukkan kembali Nomor Anggota, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                    End If
                    CONN.Close()
                Catch myerror As Exception
                    MsgBox("Program Error" & myerror.Message, MsgBoxStyle.Critical)
                    CONN.Close()
                End Try
            End With
        End If
    End Sub
    ''' <summary>
    ''' Reloads the savings types into the MDT_Jenis table of dsJenis; clearing first keeps repeated
    ''' calls from adding duplicate rows.
    ''' </summary>
    Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlClient.SqlCommand
            cmdJenis.Connection = CONN.Open
            cmdJenis.CommandType = CommandType.Text
            cmdJenis.CommandText = "Select * From Anggota_Simpanan_Jenis"
            daJenis = New SqlClient.SqlDataAdapter(cmdJenis)
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            CONN.Close()
            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch myerror As Exception
            MsgBox("Program Error" & myerror.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Computes the remaining balance from the shown balance and the typed amount, and caps a
    ''' withdrawal that exceeds the balance.
    ''' </summary>
    Sub HITUNG_Saldo()
        If IsNumeric(txtNominal.Text) AndAlso txtSaldo_Lalu.Text <> "" Then
            ' Runs only once a member and savings type have filled txtSaldo_Lalu with a number.
            SaldoLalu = CDbl(txtSaldo_Lalu.Text)
            Nominal = CDbl(txtNominal.Text)
            ' Example: a balance of 500,000 with 750,000 typed gives -250,000, so the branch below
            ' changes the amount to 500,000 and the balance to 0.
            Saldo = SaldoLalu - Nominal
            If Saldo < 0 Then
                MsgBox("Penarikan Lebih Besar dari Saldo. Jumlah akan disesuaikan", MsgBoxStyle.Critical)
                ' Setting the text fires TextChanged, which calls this method again; since the
                ' amount now equals the balance, Saldo is 0 and the cap is not repeated.
                txtNominal.Text = SaldoLalu
                Nominal = CDbl(txtNominal.Text)
                Saldo = 0
            End If
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
        End If
    End Sub
    ''' <summary>
    ''' Fills the row inserted by INS_NUM; the withdrawal is stored as a negative amount in the
    ''' column for the chosen type, and the other two get 0.
    ''' </summary>
    Sub UPDATE_Simpanan()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Update Anggota_Simpanan Set TglTrx=@TglTrx, " &
                "NoAnggota=@NoAnggota, SP=@SP,SW=@SW,SS=@SS,Jurnal_ID=@Jurnal_ID WHERE NoTrx=@NoTrx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@TglTrx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@NoAnggota", txtNoAnggota.Text)
            If cboJenis.SelectedValue = 1 Then
                ' Example: 250,000 withdrawn from type 1 stores SP = -250000 with SW and SS at 0.
                .Parameters.AddWithValue("@SP", -Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))
                .Parameters.AddWithValue("@SW", 0)
                .Parameters.AddWithValue("@SS", 0)
            ElseIf cboJenis.SelectedValue = 2 Then
                .Parameters.AddWithValue("@SP", 0)
                .Parameters.AddWithValue("@SW", -Convert.ToDecimal(txtNominal.Text))
                .Parameters.AddWithValue("@SS", 0)
            ElseIf cboJenis.SelectedValue = 3 Then
                .Parameters.AddWithValue("@SP", 0)
                .Parameters.AddWithValue("@SW", 0)
                .Parameters.AddWithValue("@SS", -Convert.ToDecimal(txtNominal.Text))
            End If
            ' The journal account comes from the cash account chosen in cboAkun.
            .Parameters.AddWithValue("@Jurnal_ID", cboAkun.SelectedValue)
            .Parameters.AddWithValue("@NoTrx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch myerror As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & myerror.Message, MsgBoxStyle.Critical)
                SimpanGagal = True
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Resets the entry fields for the next withdrawal; the savings type and cash account
    ''' selections are kept.
    ''' </summary>
    Sub CLEAR_Text()
        txtJurnal_ID.Text = ""
        txtNo_Trx.Text = ""
        dtTanggal.Value = Date.Today
        txtNoAnggota.Text = ""
        txtNama.Text = ""
        txtSaldo_Lalu.Text = ""
        txtNominal.Text = ""
        txtSaldo.Text = ""
    End Sub
    ''' <summary>
    ''' Appends a log row from the Username and Keterangan_Log values; with no column list, the four
    ''' values must match the Log table's column order.
    ''' </summary>
    Sub Insert_Log()
        Dim cmdLog As New SqlClient.SqlCommand
        With cmdLog
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Log VALUES (@Tanggal,@Jam,@Username,@Keterangan)"
            .Parameters.AddWithValue("@Tanggal", Format(Date.Today.Date, "yyyy-MM-dd"))
            ' The time is stored as text with a dash, e.g. "14-05".
            .Parameters.AddWithValue("@Jam", Format(Now, "HH-mm"))
            .Parameters.AddWithValue("@Username", Username)
            .Parameters.AddWithValue("@Keterangan", Keterangan_Log)
        End With
        Try
            cmdLog.ExecuteNonQuery()
        Catch e As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & e.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()

    End Sub
    ''' <summary>
    ''' Passes company details and the transaction fields to the loaded report's parameters; it
    ''' needs cryRpt.Load first, because the parameter definitions come from the loaded report.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        'Get Naper & Alamat / Kota
        GET_System()

        'Nama Perusahaan
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        ' Every parameter follows the same steps: take the field's current values, add one
        ' discrete value, and apply them back to the report.
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Alamat
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Telpon
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'No_Anggota
        crParameterFieldLocation = crParameterFieldDefinitions("No_Anggota")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNoAnggota.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Nama
        crParameterFieldLocation = crParameterFieldDefinitions("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'No_Trx
        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Tgl_Trx
        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Jenis
        crParameterFieldLocation = crParameterFieldDefinitions("Jenis")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = cboJenis.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Jumlah
        crParameterFieldLocation = crParameterFieldDefinitions("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNominal.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Terbilang
        crParameterFieldLocation = crParameterFieldDefinitions("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
        ' Bilangan holds the amount in words, which btnSimpan_Click sets before printing.
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub
    ''' <summary>
    ''' Reads the company name, address and phone into Naper, Alamat and Telpon; if several rows
    ''' exist the last one wins, and on an error each is set to "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            While Reader.Read
                Naper = Reader.GetValue(0)
                Alamat = Reader.GetValue(1)
                Telpon = Reader.GetValue(2)
            End While
        Catch myerror As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' A new transaction gets its number and the savings type list; the cash account list is bound
    ''' each time, with MDI_Parent.Kas preselected.
    ''' </summary>
    Private Sub Anggota_Simpanan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Transparansi Tulisan Label
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        'Warna Background
        Me.BackColor = My.Settings.FormColour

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

    ''' <summary>
    ''' Opens the member list with Status_Form set so it knows it was opened from this form; in
    ''' "Basic" mode it opens as a standalone window instead of an MDI child.
    ''' </summary>
    Private Sub btnCari_Click(sender As Object, e As EventArgs) Handles btnCari.Click
        With Anggota_List
            .Status_Form = "From Penarikan"

            If Mode = "Basic" Then
                'No Parent
            Else
                .MdiParent = MDI_Parent
            End If

            .Show()
            .Focus()
        End With
    End Sub

    Private Sub cboJenis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJenis.SelectedIndexChanged
        CEK_Simpanan()
    End Sub

    ''' <summary>
    ''' Enter with a numeric amount settles the balance, shows the amount with grouping and enables
    ''' saving.
    ''' </summary>
    Private Sub txtNominal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter And IsNumeric(txtNominal.Text) Then
            HITUNG_Saldo()
            txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
            btnSimpan.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub txtNominal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNominal.KeyPress
        ' Only digits, the period and Backspace (code 8) pass through unchanged; any other typed
        ' character is overwritten.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtNominal_TextChanged(sender As Object, e As EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub

    ''' <summary>
    ''' Enter on an empty member number or F5 opens the search list; Enter with a number looks it up
    ''' directly.
    ''' </summary>
    Private Sub txtNoAnggota_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNoAnggota.KeyDown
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

    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        ' Cleared so a failure from an earlier attempt does not stop this save.
        SimpanGagal = False
        If Status = "New" Then
            ' The placeholder row must exist before UPDATE_Simpanan, which only updates by NoTrx
            ' and would touch no row otherwise. Once inserted, a retry after a failed update only
            ' updates it.
            INS_NUM()
            If SimpanGagal Then Exit Sub
            Status = "Edit"
        End If
        ' A failed update leaves Status as "Edit", so pressing Save again only retries the update
        ' on the existing row.
        UPDATE_Simpanan()
        If SimpanGagal Then Exit Sub
        ' Recorded as an insert under "Simpanan Anggota" with the number, member, amount and type.
        LOG("Insert", "Simpanan Anggota", txtNo_Trx.Text & " Anggota:" & txtNoAnggota.Text, txtNominal.Text, cboJenis.Text)
        Msg = MsgBox("Print Bukti?", vbQuestion + vbYesNo)
        If Msg = vbYes Then
            'Terbilang
            Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))) & " Rupiah"

            'Get Info Perusahaan
            GET_System()

            'BUKTI Print
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\rptAnggota_Penarikan_Bukti.rpt")
            GET_PARAMETER()
            ' Applies the database login to the report after its parameters are set and before it
            ' is printed.
            CrDBLogin()
            CR.ReportSource = cryRpt
            ' Sends one copy of the voucher to the report's printer without showing a preview.
            cryRpt.PrintToPrinter(1, False, 1, 0)
        End If
        ' After a save the form is ready for a new entry: fields cleared, Save disabled, Status
        ' back to "New", the list form refreshed and a fresh number generated.
        CLEAR_Text()
        btnSimpan.Enabled = False
        Status = "New"
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        Anggota_Simpanan_List.btnRefresh.PerformClick()
        GET_NUM()
        txtNoAnggota.Select()
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
