''' <summary>
''' Records the extension of a KRK account: added months on its term, a higher limit, and an
''' administration fee added to its balance. On load and after each save or print, GET_NUM builds a
''' new No_Trx and INS_NUM inserts a row holding only that number, which reserves it.
''' UPDATE_Perpanjang later fills that row by number, and DELETE_Perpanjang removes it on cancel,
''' date change or close. Entry runs by Enter keys: the account number loads the account and then
''' its customer, and the term, limit and fee fields each recompute a result and move focus on.
''' Saving updates the reserved row and, only if that worked, writes a debit to KRK_Transaksi;
''' printing saves too and then feeds the same values to a Crystal Reports report.
''' </summary>
Public Class KRK_Perpanjang

    ''' <summary>
    ''' Only the value "New" is tested: it makes a date change and cancel drop the reserved row.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Set by HITUNG_Saldo and read again by GET_PARAMETER, so the printed figures are those from
    ''' the last Enter on the fee field.
    ''' </summary>
    Dim Saldo_Lalu, Nominal, Saldo As Double

    ''' <summary>
    ''' Number for the KRK_Transaksi row, set by GET_NUM_KRK just before INS_Transaksi uses it.
    ''' </summary>
    Dim KRK_NoTrx As String
    ''' <summary>
    ''' Becomes True only when the UPDATE runs without exception; SIMPAN reads it to decide whether
    ''' to write the ledger row.
    ''' </summary>
    Dim Perpanjang_OK As Boolean
    ''' <summary>
    ''' GET_NUM must run before INS_NUM, because INS_NUM inserts whatever txtNo_Trx holds.
    ''' </summary>
    Sub FIRST_LOAD()
        GET_NUM()
        GET_NUM_JURNAL()
        INS_NUM()
        btnSimpan.Text = "Save"
        txtNo_Rek.Select()
    End Sub

    Sub GET_NUM()
        Dim Num As Integer
        Dim FormatID As String
        Dim UrutanID As Integer
        Dim FormatIDS As String

        ' The LIKE pattern limits the MAX to numbers with today's branch, computer and date
        ' prefix, so the sequence restarts at 1 each day.
        Dim Urutan As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM KRK_Perpanjang WHERE No_Trx LIKE @Prefix", CONN.Open)
        Urutan.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim count As Object

        count = Urutan.ExecuteScalar

        ' With no number yet today the MAX is DBNull and the sequence starts at 1; the integer 1
        ' becomes the string "1", length 1.
        If (count Is DBNull.Value) Then
            UrutanID = 1
            FormatIDS = 1
        Else
            ' The first 8 characters are taken as the prefix and the rest are read as the
            ' sequence: if they are followed by "0041", 41 becomes 42.
            UrutanID = count.Remove(0, 8)
            UrutanID = UrutanID + 1
            FormatIDS = UrutanID.ToString
        End If

        Num = FormatIDS.Length

        ' Pads the sequence to four digits: 42 has length 2, gets "00" and ends as "0042". At five
        ' digits no branch matches, FormatID stays Nothing, and VB concatenation treats it as
        ' empty, so the number is appended unpadded.
        If Num = 1 Then
            FormatID = "000"
        ElseIf Num = 2 Then
            FormatID = "00"
        ElseIf Num = 3 Then
            FormatID = "0"
        ElseIf Num = 4 Then
            FormatID = ""
        End If

        ' Built from today's date, not from dtTanggal, so picking another date does not change the
        ' prefix.
        FormatIDS = My.Settings.KodeCabang & My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") & FormatID & UrutanID.ToString
        txtNo_Trx.Text = FormatIDS
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number by inserting a row with only No_Trx, so the next MAX lookup on this
    ''' table already counts it. UPDATE_Perpanjang and DELETE_Perpanjang find this row by the same
    ''' number. A failed insert only shows a message.
    ''' </summary>
    Sub INS_NUM()
        Dim cmdSave As New SqlClient.SqlCommand

        With cmdSave
            .Connection = CONN.Open
            .CommandText = "Insert Into KRK_Perpanjang (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Same numbering as GET_NUM, but run over KRK_Transaksi, with the result kept in KRK_NoTrx
    ''' instead of a text box.
    ''' </summary>
    Sub GET_NUM_KRK()
        Dim Num As Integer
        Dim FormatID As String
        Dim UrutanID As Integer
        Dim FormatIDS As String

        Dim Urutan As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM KRK_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        Urutan.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim count As Object

        count = Urutan.ExecuteScalar

        If (count Is DBNull.Value) Then
            UrutanID = 1
            FormatIDS = 1
        Else
            ' Drops 8 leading characters here, as in GET_NUM. The prefix built below
            ' must have this length for the sequence to parse.
            UrutanID = count.Remove(0, 8)
            UrutanID = UrutanID + 1
            FormatIDS = UrutanID.ToString
        End If
        Num = FormatIDS.Length

        If Num = 1 Then
            FormatID = "000"
        ElseIf Num = 2 Then
            FormatID = "00"
        ElseIf Num = 3 Then
            FormatID = "0"
        ElseIf Num = 4 Then
            FormatID = ""
        End If

        FormatIDS = My.Settings.KodeCabang & My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") & FormatID & UrutanID.ToString
        KRK_NoTrx = FormatIDS
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Fills the customer panel from TBLNasabah using the No_ID that CEK_Rekening has just put in
    ''' txtNo_ID.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim cmdReader As New SqlClient.SqlCommand
        With cmdReader
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            Try
                Reader = cmdReader.ExecuteReader
                ' With no matching customer, the fields are left as they were. Any exception, such
                ' as a DBNull column, stops the fill part-way and is shown.
                If Reader.Read Then
                    txtNo_Identitas.Text = Reader("No_Identitas")
                    txtNama.Text = Reader("Nama_Nasabah")
                    txtAlamat.Text = Reader("Alamat")
                    txtKota.Text = Reader("Kota")
                    txtProv.Text = Reader("Provinsi")
                    txtPekerjaan.Text = Reader("Pekerjaan")
                    txtPhone.Text = Reader("Telephone")
                    txtTempat_L.Text = Reader("TempatLahir")
                    txtTanggal_L.Text = Reader("TanggalLahir")
                    txtAgama.Text = Reader("Agama")
                    txtSex.Text = Reader("Sex")
                End If

                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads the account's current term, maturity, limit and balance into the fields the HITUNG
    ''' methods read as the old values.
    ''' </summary>
    Sub CEK_Rekening()
        Dim cmdReader As New SqlClient.SqlCommand
        With cmdReader
            .Connection = CONN.Open
            .CommandText = "Select * From KRK_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)

            Try
                Reader = cmdReader.ExecuteReader
                ' On a match the account number is locked and focus goes to the added-term field,
                ' which starts the Enter chain; with no match the fields keep their earlier
                ' values.
                If Reader.Read Then
                    txtNo_ID.Text = Reader("No_ID")
                    ' Rates show two decimals and amounts none; amount text keeps its thousands
                    ' separators, which the CDbl calls in the HITUNG methods parse back.
                    txtBunga.Text = Format(CDec(Reader("Suku_Bunga")), "###,##0.#0")
                    txtBunga_Giro.Text = Format(CDec(Reader("Bunga_Giro")), "###,##0.#0")
                    dtTanggalBuka.Value = (Reader("Tgl_Buka"))
                    txtJW2.Text = Reader("JW")
                    dtJT2.Value = (Reader("JT"))
                    txtLimit2.Text = Format(CDec(Reader("Limit")), "###,##0")
                    txtJaminan.Text = Reader("Jaminan")
                    txtNo_PK.Text = Reader("No_PK")
                    chkAktif.Checked = Reader("Aktif")
                    txtSaldo_Lalu.Text = Format(CDec(Reader("Saldo")), "###,##0")
                    txtNo_Rek.Enabled = False
                    txtJW.Select()
                Else
                    MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                End If
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The new maturity is the opening date plus old and added months together. For example, opened
    ''' 15 January with JW2 12 and JW 6 gives 18 months, so 15 July of the next year. txtJW2 must
    ''' hold a number, which CEK_Rekening supplies.
    ''' </summary>
    Sub HITUNG_JT()
        Dim Umur2 As Integer = CInt(txtJW2.Text)
        Dim Umur3 As Integer
        Dim JT_New As DateTime

        ' An empty entry is written back as 0 so that UPDATE_Perpanjang's Convert.ToDecimal has a
        ' number to read.
        If txtJW.Text = "" Then
            txtJW.Text = 0
            Umur3 = 0
        Else
            Umur3 = CInt(txtJW.Text)
        End If

        JT_New = DateAdd(DateInterval.Month, Umur2 + Umur3, dtTanggalBuka.Value.Date)
        dtJT_New.Text = JT_New
    End Sub

    ''' <summary>
    ''' The new limit is the old limit plus the added amount: 10,000,000 and 5,000,000 give
    ''' 15,000,000, shown with separators. The total is only displayed; UPDATE_Perpanjang stores the
    ''' added amount from txtLimit.
    ''' </summary>
    Sub HITUNG_Limit()
        Dim Limit2 As Double = CDbl(txtLimit2.Text)
        Dim Limit3 As Double
        Dim Limit_New As Double

        If txtLimit.Text = "" Then
            txtLimit.Text = 0
            Limit3 = 0
        Else
            Limit3 = CDbl(txtLimit.Text)
        End If

        Limit_New = Limit2 + Limit3
        txtLimit_New.Text = Format(CDec(Limit_New), "###,##0")
    End Sub

    ''' <summary>
    ''' The fee is added to the balance: 2,000,000 and 50,000 give 2,050,000. An empty fee is
    ''' written back as 0, as in the other HITUNG methods.
    ''' </summary>
    Sub HITUNG_Saldo()
        Saldo_Lalu = CDbl(txtSaldo_Lalu.Text)

        If txtAdm.Text = "" Then
            txtAdm.Text = 0
            Nominal = 0
        Else
            Nominal = CDbl(txtAdm.Text)
        End If

        Saldo = Saldo_Lalu + Nominal
        txtSaldo.Text = Format(CDec(Saldo), "###,##0")
    End Sub

    ''' <summary>
    ''' Fills the row INS_NUM reserved. If that row is gone the WHERE matches nothing,
    ''' ExecuteNonQuery still returns normally, and Perpanjang_OK still becomes True.
    ''' </summary>
    Sub UPDATE_Perpanjang()
        Dim cmdSave As New SqlClient.SqlCommand

        Perpanjang_OK = False
        Try
            With cmdSave
                .Connection = CONN.Open
                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
                ' Empty term, limit or fee text makes Convert.ToDecimal throw. Control then lands
                ' in the Catch with Perpanjang_OK False, so SIMPAN writes no ledger row.
                .Parameters.AddWithValue("@JW", Convert.ToDecimal(txtJW.Text))
                .Parameters.AddWithValue("@Limit", Convert.ToDecimal(txtLimit.Text))
                .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo.Text))
                .Parameters.AddWithValue("@Adm", Convert.ToDecimal(txtAdm.Text))
                .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
                .CommandText = "UPDATE KRK_Perpanjang SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,JW=@JW,Limit=@Limit,Adm=@Adm,Kas_ID=@Kas_ID WHERE No_Trx=@No_Trx"
            End With

            cmdSave.ExecuteNonQuery()
            Perpanjang_OK = True
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Posts the fee as a debit with transaction code 4003 and the new balance. The VALUES list
    ''' names no columns, so its twelve values must follow the table's column order.
    ''' </summary>
    Sub INS_Transaksi()
        GET_NUM_KRK()
        Dim cmdSave As New SqlClient.SqlCommand

        With cmdSave
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", KRK_NoTrx)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            ' The ledger date is today, while the extension row takes its date from dtTanggal.
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 4003)
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtAdm.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo.Text))
            .Parameters.AddWithValue("@Keterangan", "Adm Perpanjangan")
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            ' Time of posting as hours, minutes, seconds and milliseconds: 14:05:09.123 becomes
            ' "140509123".
            .Parameters.AddWithValue("@Jam", Format(Now, "HHmmssfff"))
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO KRK_Transaksi VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Jam,@Kas_ID)"
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The ledger row is written only after the extension row updated without error, so a failed
    ''' update leaves no debit.
    ''' </summary>
    Sub SIMPAN()
        UPDATE_Perpanjang()
        If Not Perpanjang_OK Then Exit Sub
        INS_Transaksi()
    End Sub

    ''' <summary>
    ''' txtNo_Trx is emptied before dtTanggal is reset, so a ValueChanged raised by that reset while
    ''' Status is "New" skips DELETE_Perpanjang. txtSaldo_Lalu and txtLimit2 go back to 0, which
    ''' CDbl can still parse.
    ''' </summary>
    Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        dtTanggal.Value = Date.Today.Date
        txtNo_Rek.Text = ""
        txtSaldo_Lalu.Text = 0
        txtAdm.Text = 0
        txtSaldo.Text = 0
        txtJW.Text = ""
        txtLimit.Text = ""
        txtLimit_New.Text = ""
        txtSaldo.Text = ""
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
        txtBunga.Text = ""
        txtBunga_Giro.Text = ""
        dtTanggalBuka.Value = Date.Today.Date
        txtJW2.Text = ""
        dtJT2.Value = Date.Today.Date
        txtLimit2.Text = 0
        txtJaminan.Text = 0
        txtNo_PK.Text = ""
        chkAktif.Checked = True
    End Sub

    ''' <summary>
    ''' Removes the row for the current txtNo_Trx. After save or print, FIRST_LOAD has already put a
    ''' new number there, so the saved row is not the one removed.
    ''' </summary>
    Sub DELETE_Perpanjang()
        Dim cmdDelete As New SqlClient.SqlCommand

        With cmdDelete
            .Connection = CONN.Open
            .CommandText = "DELETE From KRK_Perpanjang Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With

        Try
            cmdDelete.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Sub Disable_Content()
        dtTanggal.Enabled = False
        txtNo_Rek.Enabled = False
    End Sub

    Sub Enable_Content()
        dtTanggal.Enabled = True
        txtNo_Rek.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the placeholder "Auto" in txtJurnal_ID; INS_Transaksi stores that text as the journal
    ''' ID.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Sets each named parameter of the loaded report the same way: take its current values, add
    ''' one discrete value, and apply them back. cryRpt must already be loaded. Naper, Alamat and
    ''' Telpon come from GET_System, Saldo_Lalu and Saldo from HITUNG_Saldo, and Bilangan from
    ''' btnPrint_Click.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Jenis")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = "Administrasi Perpanjangan/Upgrade Limit"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Saldo_Lalu")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Saldo_Lalu
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' The fee goes in as its text, while the two balances go in as numbers.
        crParameterDiscreteValue.Value = txtAdm.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Saldo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Saldo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone from the System table. With several rows the last
    ''' one read wins, with none the earlier values stay, and on an error all three become "-".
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
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        ' Enter on an empty box, or F5, opens the account search instead of a lookup.
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                ' With AutoNum set, the number is left-padded to 8 digits, so 123 becomes
                ' 00000123.
                If My.Settings.AutoNum = True Then txtNo_Rek.Text = (txtNo_Rek.Text).ToString().PadLeft(8, "0"c)
                ' CEK_Rekening must run first, because CEK_Nasabah looks up the No_ID it fills.
                CEK_Rekening()
                CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub KRK_Perpanjang_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing drops the reservation still held in txtNo_Trx, so no number-only row is left for
        ' it.
        DELETE_Perpanjang()
    End Sub

    Private Sub KRK_Perpanjang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' Reserves the first number as soon as the form opens.
        FIRST_LOAD()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub

    ''' <summary>
    ''' While Status is "New", a date change replaces the reservation: the old row is deleted and a
    ''' new number reserved, still built from today's date.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            If txtNo_Trx.Text <> "" Then DELETE_Perpanjang()
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves through term, limit and fee in that order, and each step recomputes its own
    ''' result.
    ''' </summary>
    Private Sub txtJW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_JT()
            txtLimit.Select()
        End If
    End Sub

    Private Sub txtLimit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLimit.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_Limit()
            txtAdm.Select()
        End If
    End Sub

    Private Sub txtAdm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdm.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_Saldo()
            ' Save and print become available only after the fee step, once the new balance
            ' exists.
            btnSimpan.Enabled = True
            btnPrint.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Posted is a flag held outside this form; while it is True, saving is refused.
        If Posted = True Then
            MsgBox("Perpanjang Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            SIMPAN()
            LOG("Insert", "Perpanjang RC", txtNo_Rek.Text, 0, "")
            CLEAR_Text()
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
            btnBatal.Enabled = False
            txtNo_Rek.Select()
            Status = "New"
            ' Reserves a fresh number for the next entry; the saved row keeps its own number.
            FIRST_LOAD()
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        ' Deletes the reservation only while Status is "New". FIRST_LOAD is not called, so a new
        ' number is reserved here only through dtTanggal_ValueChanged.
        If Status = "New" Then
            DELETE_Perpanjang()
        End If
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Status = "New"
        Posted = False
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' Opens the account list with a marker naming the calling form. It becomes an MDI child
        ' unless Mode is "Basic".
        With KRK_Nasabah_List
            .Status_Form = "From Perpanjang"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Posted = True Then
            MsgBox("Perpanjang Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            ' The amount in words is built before saving: the fee is converted to Decimal, rounded
            ' to a whole Int64, and spelled out by Terbilang.
            Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(txtAdm.Text))) & " Rupiah"
            SIMPAN()
            GET_System()
            ' Closing the previous report before Load releases it. GET_PARAMETER needs the freshly
            ' loaded report, and CrDBLogin runs before the report is shown and printed.
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi.rpt")
            GET_PARAMETER()
            CrDBLogin()
            CR.ReportSource = cryRpt

            ' Prints one copy, not collated, then resets the form the same way as saving.
            cryRpt.PrintToPrinter(1, False, 1, 0)
            CLEAR_Text()
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
            btnBatal.Enabled = False
            dtTanggal.Select()
            Status = "New"
            FIRST_LOAD()
        End If
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
