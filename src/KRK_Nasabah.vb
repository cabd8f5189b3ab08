' Maintains revolving-credit (KRK) accounts in SQL Server through a Windows Forms screen. Entering
' an account number in txtNo_Rek runs CEK_Rekening, which loads an existing KRK_Nasabah row in
' Update mode or prepares a new one in Simpan mode. Enter keys then move the user field by field
' and fill defaults and derived amounts: the due date, the administration fee in rupiah and the
' formatted totals. btnSimpan_Click writes the account and then rewrites its single opening row in
' KRK_Transaksi. Menu items print a cash-receipt report through Crystal Reports or open other
' document forms. Status, btnSimpan.Text and the shared CONN and Reader objects carry state
' between the handlers.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient

Public Class KRK_Nasabah
    Inherits System.Windows.Forms.Form

#Region "Kredit_Rekening_Koran"
    ''' <summary>
    ''' Holds "New" or "Edit". KRK_Nasabah_Load reads it, so a caller sets it before the form loads.
    ''' CEK_Rekening and a successful save change it, and the Enter-key handlers only fill default
    ''' values while it is "New".
    ''' </summary>
    Public Status As String

    ''' <summary>
    ''' Resets the form to take a fresh account. It clears the inputs, proposes the next account
    ''' number and focuses txtNo_Rek. Save and cancel stay disabled until CEK_Rekening enables them.
    ''' </summary>
    Sub FIRST_Load()

        CLEAR_text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        chkAktif.CheckState = CheckState.Checked
        btnSimpan.Text = "Simpan"
        GET_NUM()
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()
    End Sub
    ''' <summary>
    ''' Builds the next account number as an eight-character zero-padded string from the highest
    ''' No_Rek in the table. An empty table (NULL max) or a max of 0 gives "00000001".
    ''' </summary>
    Sub GET_NUM()
        Try
            Dim MY_ID, zid As String
            Dim tmpVar, numDigits As Integer
            Dim cmd As New SqlClient.SqlCommand("SELECT MAX([No_Rek]) AS MaxID FROM KRK_Nasabah")
            cmd.Connection = CONN.Open
            Dim MaxValue As Object = cmd.ExecuteScalar
            If MaxValue Is System.DBNull.Value Then
                tmpVar = 1
                MY_ID = "0000000" + tmpVar.ToString
            Else
                ' MaxValue is an Object, so this comparison is late-bound. A stored "00000000"
                ' therefore also counts as 0.
                If MaxValue = 0 Then
                    tmpVar = 1
                    MY_ID = "0000000" + tmpVar.ToString
                Else
                    ' Example: a max of "00000041" becomes the integer 41, then 42. "42" has two
                    ' digits, so six zeros are prefixed and the result is "00000042".
                    MY_ID = MaxValue
                    tmpVar = CType(MY_ID.Remove(0, 0), Integer)
                    tmpVar = tmpVar + 1
                    MY_ID = tmpVar.ToString
                    numDigits = MY_ID.Length
                    ' The branches cover lengths 1 to 8. A ninth digit leaves zid as Nothing, so
                    ' Insert throws, and the Catch keeps the old text and only focuses the box.
                    If numDigits = 1 Then
                        zid = "0000000"
                    ElseIf numDigits = 2 Then
                        zid = "000000"
                    ElseIf numDigits = 3 Then
                        zid = "00000"
                    ElseIf numDigits = 4 Then
                        zid = "0000"
                    ElseIf numDigits = 5 Then
                        zid = "000"
                    ElseIf numDigits = 6 Then
                        zid = "00"
                    ElseIf numDigits = 7 Then
                        zid = "0"
                    ElseIf numDigits = 8 Then
                        zid = ""
                    End If
                    MY_ID = MY_ID.Insert(0, zid)
                End If
            End If
            txtNo_Rek.Text = MY_ID
            CONN.Close()

        Catch ex As Exception
            txtNo_Rek.Select()
        End Try
    End Sub
    ''' <summary>
    ''' Locks every editing input plus the search, new-customer and save buttons. txtNo_Rek,
    ''' txtNama, txtNotaris, txtAsuransi, cboSektor and the check boxes are not touched here.
    ''' </summary>
    Sub Disable_Content()
        txtNo_ID.Enabled = False
        btnCari.Enabled = False
        btnNew.Enabled = False
        txtBunga.Enabled = False
        txtBunga_Giro.Enabled = False
        dtTanggalBuka.Enabled = False
        txtJW.Enabled = False
        dtJT.Enabled = False
        txtLimit.Enabled = False
        txtAdm.Enabled = False
        txtMaterai.Enabled = False
        txtJaminan.Enabled = False
        txtPK.Enabled = False
        txtSaldo_Awal.Enabled = False
        btnSimpan.Enabled = False
    End Sub
    ''' <summary>
    ''' Unlocks the editing inputs. The opening balance is editable only for an old-data account
    ''' (Chk_Lama checked) while My.Settings.Data_Awal is "On Progress". Any other setting value
    ''' leaves its enabled state as it was.
    ''' </summary>
    Sub Enable_Content()
        txtNo_ID.Enabled = True
        txtBunga.Enabled = True
        If Chk_Lama.Checked = True Then
            If Status = "New" And My.Settings.Data_Awal = "On Progress" Then
                txtSaldo_Awal.Enabled = True
            ElseIf Status = "New" And My.Settings.Data_Awal = "Locked" Then
                txtSaldo_Awal.Enabled = False
            ElseIf Status = "Edit" And My.Settings.Data_Awal = "Locked" Then
                txtSaldo_Awal.Enabled = False
            ElseIf Status = "Edit" And My.Settings.Data_Awal = "On Progress" Then
                txtSaldo_Awal.Enabled = True
            End If
        Else
            ' An account that is not old data never carries an opening balance, so the balance is
            ' forced to 0 and locked.
            txtSaldo_Awal.Text = 0
            txtSaldo_Awal.Enabled = False
        End If
        btnCari.Enabled = True
        btnNew.Enabled = True
        txtBunga.Enabled = True
        txtBunga_Giro.Enabled = True
        dtTanggalBuka.Enabled = True
        txtJW.Enabled = True
        dtJT.Enabled = True
        txtLimit.Enabled = True
        txtAdm.Enabled = True
        txtMaterai.Enabled = True
        txtJaminan.Enabled = True
        txtPK.Enabled = True
        btnSimpan.Enabled = True
    End Sub
    ''' <summary>
    ''' txtNotaris and txtAsuransi are emptied, not set to 0. Their Enter handlers, or else the save
    ''' itself, put 0 back before the save converts them.
    ''' </summary>
    Sub CLEAR_text()
        ' Numeric fields are reset to 0 rather than left empty. The save converts them with
        ' Convert.ToDecimal and expects a number in each.
        txtNo_ID.Text = ""
        txtNama.Text = ""
        txtBunga.Text = 0
        txtBunga_Giro.Text = 0
        dtTanggalBuka.Value = Date.Today.Date
        txtJW.Text = 0
        dtJT.Value = Date.Today.Date
        txtLimit.Text = 0
        txtSaldo_Awal.Text = 0
        txtAdm.Text = 0
        txtAdmIDR.Text = 0
        txtMaterai.Text = 0
        txtJaminan.Text = ""
        txtPK.Text = ""
        txtSaldo_Awal.Text = 0
        txtNotaris.Text = ""
        txtAsuransi.Text = ""
    End Sub
    ''' <summary>
    ''' Looks up txtNo_Rek in KRK_Nasabah. When a row is found, the form is filled and put in Update
    ''' mode. Otherwise the form switches to New mode and the user may keep or clear the current
    ''' inputs. Editing stays possible only when the record is not posted and the user has edit
    ''' rights.
    ''' </summary>
    Sub CEK_Rekening()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Nasabah WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNo_ID.Text = Reader.Item("No_ID")
                txtNama.Text = Reader.Item("Nama")
                ' Rates are shown with two decimals. For example 1.5 is displayed as "1.50".
                txtBunga.Text = Format(CDec(Reader.Item("Suku_Bunga")), "###,##0.#0")
                txtBunga_Giro.Text = Format(CDec(Reader.Item("Bunga_Giro")), "###,##0.#0")
                dtTanggalBuka.Value = Reader.Item("Tgl_Buka")
                txtJW.Text = Reader.Item("JW")
                dtJT.Value = Reader.Item("JT")
                txtLimit.Text = Format(CDec(Reader.Item("Limit")), "###,##0")
                txtAdmIDR.Text = Format(CDec(Reader.Item("Adm")), "###,##0")
                ' The percentage is rebuilt from the stored rupiah fee. For example, Adm 150,000
                ' on a limit of 10,000,000 gives 1.50. A limit of 0 makes this division throw, and
                ' the outer Catch then resets the form to New.
                txtAdm.Text = Format(Convert.ToDecimal(txtAdmIDR.Text) / Convert.ToDecimal(txtLimit.Text) * 100, "###,##0.#0")
                txtMaterai.Text = Format(CDec(Reader.Item("Materai")), "###,##0")
                txtJaminan.Text = Reader.Item("Jaminan")
                txtPK.Text = Reader.Item("No_PK")
                txtSaldo_Awal.Text = Format(CDec(Reader.Item("Saldo_Awal")), "###,##0")
                Chk_Lama.Checked = Reader.Item("Data_Lama")
                chkAktif.Checked = Reader.Item("Aktif")
                txtJurnal_ID.Text = Reader.Item("Jurnal_ID")
                ' A NULL in Notaris or Asuransi makes CDec throw. This inner Try swallows that
                ' error, so the fields keep their previous text instead of aborting the load.
                Try
                    txtNotaris.Text = Format(CDec(Reader.Item("Notaris")), "###,##0")
                    txtAsuransi.Text = Format(CDec(Reader.Item("Asuransi")), "###,##0")
                Catch ex As Exception

                End Try
                cboSektor.Text = Reader.Item("Sektor")
                Status = "Edit"
                btnSimpan.Text = "Update"
                If Posted = False Then
                    If Editing = True Then
                        Enable_Content()
                    Else
                        Disable_Content()
                        MsgBox("Anda Tidak Mempunyai Akses Merubah Data.", MsgBoxStyle.Exclamation)
                    End If
                Else
                    Disable_Content()
                End If
            Else
                Status = "New"
                ' A missing account keeps the typed values unless the user answers Yes. This lets
                ' a user re-key an account number without losing the other inputs.
                Msg = MsgBox("Kosongkan Data Isian?", MsgBoxStyle.YesNo)
                If Msg = DialogResult.Yes Then CLEAR_text()
                txtNo_ID.Select()
                btnSimpan.Text = "Simpan"
                Enable_Content()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Status = "New"
            CLEAR_text()
            txtNo_ID.Select()
            btnSimpan.Text = "Simpan"
        End Try
        ' Reader is shared with other methods, so it is closed here before the connection is
        ' released.
        If Reader IsNot Nothing Then Reader.Close()
        CONN.Close()
        ' Once a lookup has run, the account number is frozen. btnBatal or btnNewRek unlock it
        ' again through FIRST_Load.
        txtNo_Rek.Enabled = False
        btnBatal.Enabled = True
        ' When Data_Awal is "Locked", a loaded record keeps its Data_Lama value and only a new
        ' account is unchecked; otherwise this overrides the Data_Lama value just read from the
        ' record. When Chk_Lama changes, Chk_Lama_CheckedChanged runs. Unchecking sets
        ' txtSaldo_Awal to 0. Checking enables txtSaldo_Awal even after Disable_Content.
        If My.Settings.Data_Awal = "Locked" Then
            If Status = "New" Then Chk_Lama.Checked = False
            Chk_Lama.Enabled = False
        Else
            Chk_Lama.Checked = True
            Chk_Lama.Enabled = True
        End If
        CMD = Nothing
    End Sub
    ''' <summary>
    ''' Fills the customer name for the ID in txtNo_ID from TBLNasabah. For a new account it also
    ''' proposes the default interest rate from My.Settings.KRK_Bunga. Focus moves on only when the
    ''' customer exists.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select Nama_Nasabah From TBLNasabah Where No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read = True Then
                txtNama.Text = Reader.GetValue(0)
                If Status = "New" Then
                    txtBunga.Text = My.Settings.KRK_Bunga
                End If

                txtBunga.Select()
            Else
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            ' The Reader is not closed here. The connection is closed on both paths.
            CONN.Close()
        Catch
            CONN.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes the account's opening row in KRK_Transaksi, using code 1000 and the account number as
    ''' the transaction number. Debit and credit are zero and the balance is the opening balance.
    ''' This method leaves the connection open, and btnSimpan_Click closes it afterward.
    ''' </summary>
    Sub INS_Transaksi()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open

            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            If Chk_Lama.Checked = False Then
                .Parameters.AddWithValue("@Tgl_Trx", dtTanggalBuka.Value.Date)
            Else
                ' Old-data accounts are dated to the first day of the opening month, so the
                ' opening row sorts before that month's other entries.
                .Parameters.AddWithValue("@Tgl_Trx", GetFirstDayOfMonth(dtTanggalBuka.Value.Date))
            End If

            .Parameters.AddWithValue("@Kode_Trx", 1000)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo_Awal.Text))
            .Parameters.AddWithValue("@Keterangan", "Pembukaan Rekening")
            .Parameters.AddWithValue("@Jurnal_ID", "00")
            .Parameters.AddWithValue("@User_ID", User_ID)
            If Chk_Lama.Checked = False Then
                ' The time stamp uses hours, minutes, seconds and milliseconds. For example,
                ' 14:05:09.123 is stored as "140509123". Old-data rows get all zeros, which places
                ' them at the start of their day.
                .Parameters.AddWithValue("@Jam", Format(Now(), "HHmmssfff"))
            Else
                .Parameters.AddWithValue("@Jam", "000000000")
            End If
            .CommandText = "INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam) VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Jam)"
            .ExecuteNonQuery()

        End With
        CMD = Nothing
    End Sub
    ''' <summary>
    ''' Removes only the account's code-1000 opening rows. Other transactions of the account stay,
    ''' which keeps the opening row from being duplicated when INS_Transaksi runs again.
    ''' </summary>
    Sub DEL_Transaksi()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND Kode_Trx='1000'"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .ExecuteNonQuery()
        End With
        CMD = Nothing
    End Sub
    ''' <summary>
    ''' Sets the due date to the opening date plus JW months. For example, 15 March with JW 12 gives
    ''' 15 March of the next year. DateAdd clamps the day to the end of a shorter month, so 31
    ''' January plus one month becomes the last day of February.
    ''' </summary>
    Sub Hitung_JT()
        Dim tglbuka_KRK As Date = dtTanggalBuka.Value.Date
        Dim jangkawaktu As Double = CType(txtJW.Text, Double)
        Dim tempo As Date = DateAdd(DateInterval.Month, jangkawaktu, tglbuka_KRK)
        dtJT.Text = tempo
    End Sub
    ''' <summary>
    ''' Binds cboSektor to every row of Piutang_B_Sektor. The Sektor column serves as both the
    ''' display text and the value. On error, a message is shown and the combo keeps its previous
    ''' items.
    ''' </summary>
    Sub SELECT_Sektor()
        Dim CMD As SqlCommand
        Dim ADP As SqlDataAdapter
        Dim DS As New DataSet
        Dim DT As New DataTable
        Try

            CMD = New SqlCommand
            CMD.Connection = CONN.Open
            CMD.CommandType = CommandType.Text
            CMD.CommandText = "Select * From Piutang_B_Sektor"
            ADP = New SqlDataAdapter(CMD)
            DS.Clear()
            ADP.Fill(DS, "MDT_Sektor")
            CONN.Close()

            DT = DS.Tables("MDT_Sektor")

            With Me.cboSektor
                .DataSource = DS.Tables("MDT_Sektor")
                .DisplayMember = "Sektor"
                .ValueMember = "Sektor"
            End With
        Catch ex As Exception
            MsgBox("ERROR READ Sektor " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' New non-old-data accounts are saved with the literal Jurnal_ID "Auto". Old-data accounts and
    ''' updates keep whatever txtJurnal_ID holds.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub
    ''' <summary>
    ''' Pushes the receipt values into the loaded report cryRpt. Each block looks up a parameter by
    ''' name, takes its current values, adds one discrete value and applies them again. Every named
    ''' parameter must exist in the .rpt file, or the lookup fails. Bilangan has to be set by the
    ''' caller first.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue()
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

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah_Pinjaman")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtLimit.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' The report's No_Trx parameter receives the journal ID, not the account number.
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggalBuka.Value.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Adm")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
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

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Jumlah is the sum of the four fees. For example, 150,000 + 6,000 + 500,000 + 250,000
        ' gives 906,000. The same sum is spelled out in Bilangan by the caller.
        crParameterDiscreteValue.Value = Convert.ToDecimal(txtAdmIDR.Text) + Convert.ToDecimal(txtMaterai.Text) + Convert.ToDecimal(txtNotaris.Text) + Convert.ToDecimal(txtAsuransi.Text)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    ''' <summary>
    ''' Reads the company name, address and phone into Naper, Alamat and Telpon for the report
    ''' header. The loop leaves the values of the last row. With no rows the previous values stay,
    ''' and on an error they become "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With

        Try
            Reader = cmdSystem.ExecuteReader()
            While (Reader.Read())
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
    ''' <summary>
    ''' Keeps the opening-balance field tied to Chk_Lama. The check box also changes when
    ''' CEK_Rekening and Enable_Content set it in code, not only when the user clicks it.
    ''' </summary>
    Private Sub Chk_Lama_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Lama.CheckedChanged
        If Chk_Lama.Checked = True Then
            txtSaldo_Awal.Enabled = True
        Else
            txtSaldo_Awal.Enabled = False
            txtSaldo_Awal.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Opens the print menu at the point where the left button was clicked.
    ''' </summary>
    Private Sub btnPrint_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
        If (e.Button = MouseButtons.Left) Then
            ContextMenu.Show(btnPrint, e.Location)
        End If
    End Sub
    ''' <summary>
    ''' FIRST_Load runs only when the caller set Status to "New" before showing the form.
    ''' Disable_Content runs last in every case, so the inputs stay locked until an account number
    ''' is looked up.
    ''' </summary>
    Private Sub KRK_Nasabah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If Status = "New" Then
            FIRST_Load()
            Posted = False
        End If
        SELECT_Sektor()
        Disable_Content()
    End Sub
    ''' <summary>
    ''' An empty account number is ignored, so Enter does nothing until a number is present.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                Exit Sub
            End If
            CEK_Rekening()
        End If
    End Sub
    ''' <summary>
    ''' Saves the account. The user confirms first when a new account is marked as old data. Empty
    ''' notary and insurance fees are set to 0 so the decimal conversions succeed.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If Chk_Lama.Checked = True And Status = "New" Then
            Msg = MsgBox("'Data Lama' Tercentang. Administrasi Rekening Koran Ini Tidak Akan Dijurnal. Lanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If Msg = DialogResult.No Then Exit Sub
        End If

        If Chk_Lama.Checked = False Then
            If Status = "New" Then GET_NUM_JURNAL()
        End If
        If txtNotaris.Text = "" Then txtNotaris.Text = 0
        If txtAsuransi.Text = "" Then txtAsuransi.Text = 0

        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Bunga_Giro", Convert.ToDecimal(txtBunga_Giro.Text))
            .Parameters.AddWithValue("@Tgl_Buka", dtTanggalBuka.Value.Date)
            .Parameters.AddWithValue("@JW", txtJW.Text)
            .Parameters.AddWithValue("@JT", dtJT.Value.Date)
            .Parameters.AddWithValue("@Limit", Convert.ToDecimal(txtLimit.Text))
            .Parameters.AddWithValue("@Adm", Convert.ToDecimal(txtAdmIDR.Text))
            .Parameters.AddWithValue("@Materai", Convert.ToDecimal(txtMaterai.Text))
            .Parameters.AddWithValue("@Saldo_Awal", Convert.ToDecimal(txtSaldo_Awal.Text))
            .Parameters.AddWithValue("@Jaminan", txtJaminan.Text)
            .Parameters.AddWithValue("@No_PK", txtPK.Text)
            ' CheckState is passed as its enum value, so Checked is stored as 1 and Unchecked as
            ' 0.
            .Parameters.AddWithValue("@Data_Lama", Chk_Lama.CheckState)
            .Parameters.AddWithValue("@Aktif", chkAktif.CheckState)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Notaris", Convert.ToDecimal(txtNotaris.Text))
            .Parameters.AddWithValue("@Asuransi", Convert.ToDecimal(txtAsuransi.Text))
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .Parameters.AddWithValue("@Sektor", cboSektor.Text)
            ' The button text, not Status, chooses INSERT or UPDATE. FIRST_Load, CEK_Rekening and
            ' a successful save set that text to "Simpan" or "Update".
            If btnSimpan.Text = "Simpan" Then
                ' The INSERT has no column list. Its 21 values must match the table's column order
                ' exactly.
                .CommandText = "INSERT INTO KRK_Nasabah VALUES(@No_Rek,@No_ID,@Nama,@Suku_Bunga,@Bunga_Giro,@Tgl_Buka,@JW,@JT,@Limit,@Adm,@Materai,@Saldo_Awal,@Jaminan,@No_PK,@Data_Lama,@Aktif,@Jurnal_ID,@Notaris,@Asuransi,@Kas_ID,@Sektor)"
                ' INS_Transaksi runs inside the Try below, after the account statement's
                ' ExecuteNonQuery succeeds. If the account statement fails, no opening row is
                ' written.
                Tindakan = "Insert"
            ElseIf btnSimpan.Text = "Update" Then
                ' Kas_ID is added as a parameter but is not written by the UPDATE. It is only
                ' stored when the account is inserted.
                .CommandText = "UPDATE KRK_Nasabah SET No_ID=@No_ID,Nama=@Nama,Suku_Bunga=@Suku_Bunga,Bunga_Giro=@Bunga_Giro,Tgl_Buka=@Tgl_Buka,JW=@JW,JT=@JT,Limit=@Limit,Adm=@Adm,Materai=@Materai,Saldo_Awal=@Saldo_Awal,Jaminan=@Jaminan,No_PK=@No_PK,Data_Lama=@Data_Lama,Aktif=@Aktif,Jurnal_ID=@Jurnal_ID,Notaris=@Notaris, Asuransi=@Asuransi,Sektor=@Sektor WHERE No_Rek=@No_Rek"
                ' The old opening row (Kode_Trx 1000) is deleted and written again after the
                ' account statement succeeds. The account then keeps exactly one opening row,
                ' carrying the current balance and date.
                Tindakan = "Edit"
            End If
            Try
                .ExecuteNonQuery()
                If Tindakan = "Edit" Then DEL_Transaksi()
                INS_Transaksi()
                LOG(Tindakan, "Nasabah Kredit RC", txtNo_Rek.Text, txtLimit.Text, "Ubah atau tambah nasabah")
                ' After any successful save the form stays in Update mode. Saving again edits the
                ' same account instead of inserting it twice.
                Status = "Edit"
                btnSimpan.Text = "Update"
                MsgBox("Data tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                ' On failure Status and the button text are unchanged, so the user can correct the
                ' input and save again with the same statement.
                MsgBox("Error On Saving " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
        cmd = Nothing
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Drops the current account without saving. FIRST_Load proposes a fresh number, and the inputs
    ''' are locked again.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        txtNo_Rek.Text = ""
        FIRST_Load()
        Disable_Content()

    End Sub
    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the customer search list in the same MDI parent, marked with Status_Form "KRK".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Nasabah_List
            .Status_Form = "KRK"
            .MdiParent = Me.MdiParent
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Opens the customer form in New mode, marked with Status_Form "KRK", so a customer can be
    ''' created without leaving this screen.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Nasabah
            .Status = "New"
            .Status_Form = "KRK"
            .MdiParent = Me.MdiParent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With

    End Sub
    ''' <summary>
    ''' Enter on an empty ID and F5 both open the customer search. Enter with an ID looks it up
    ''' directly.
    ''' </summary>
    Private Sub txtNo_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_ID.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_ID.Text = "" Then
                btnCari.PerformClick()
            Else
                CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' The Enter-key chain runs in this order: interest, giro interest, opening date, term, limit,
    ''' admin percent, stamp duty, notary, insurance, collateral, agreement number, then the opening
    ''' balance or the save button. For new accounts, defaults are filled in on the way.
    ''' </summary>
    Private Sub txtBunga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtBunga.Text = "" Then
                txtBunga.Text = 0
            End If
            If Status = "New" Then
                txtBunga_Giro.Text = My.Settings.KRK_Bunga_Giro
            End If
            txtBunga_Giro.Select()
        End If
    End Sub

    ''' <summary>
    ''' An empty giro rate stops the chain here. Unlike the interest field, it is not defaulted to
    ''' 0.
    ''' </summary>
    Private Sub txtBunga_Giro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunga_Giro.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtBunga_Giro.Text = "" Then
                Exit Sub
            End If
            If Status = "New" Then
                dtTanggalBuka.Text = Date.Today.Date
            End If
            dtTanggalBuka.Select()
        End If
    End Sub

    ''' <summary>
    ''' New accounts get a default term of 12 months.
    ''' </summary>
    Private Sub dtTanggalBuka_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggalBuka.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Status = "New" Then
                txtJW.Text = 12
            End If
            txtJW.Select()
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on the term recalculates the due date. An empty term counts as 0, which puts
    ''' the due date on the opening date.
    ''' </summary>
    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtJW.Text = "" Then
                txtJW.Text = 0
            End If
            Hitung_JT()
            txtLimit.Select()
        End If
    End Sub

    ''' <summary>
    ''' An empty or zero limit keeps focus here, because the admin fee is computed from it. A valid
    ''' limit is shown with group separators, for example 10000000 as "10,000,000".
    ''' </summary>
    Private Sub txtLimit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLimit.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtLimit.Text = "" OrElse CType(txtLimit.Text, Double) = 0 Then
                Exit Sub
            End If
            txtLimit.Text = Format(CDec(txtLimit.Text), "###,##0")
            txtAdm.Select()
        End If
    End Sub

    ''' <summary>
    ''' Converts the admin percentage to rupiah on the limit and rounds it up to a multiple of
    ''' My.Settings.Pembulatan. For example, 1.5% of 7,500,000 is 112,500. With Pembulatan 1,000
    ''' this gives ceiling(112.5) = 113, so 113,000.
    ''' </summary>
    Private Sub txtAdm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdm.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAdm.Text = "" Then
                MsgBox("Masukkan Persentase Administrasi", MsgBoxStyle.Exclamation)
            Else
                Dim JumlahPinjaman, PersenAdmin, AdminIDR As Double
                JumlahPinjaman = txtLimit.Text
                PersenAdmin = CType(txtAdm.Text, Double)
                AdminIDR = Math.Ceiling((JumlahPinjaman * (PersenAdmin / 100)) / My.Settings.Pembulatan) * My.Settings.Pembulatan
                txtAdmIDR.Text = Format(CDec(AdminIDR), "###,##0")
                txtMaterai.Select()
            End If
        End If
    End Sub

    Private Sub txtAdm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdm.KeyPress
        ' Only digits, the period and Backspace (character code 8) pass through. The handler
        ' replaces any other character, so it is not typed.
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' An empty stamp duty becomes 0 and focus stays here. Enter must be pressed again to format it
    ''' and move on.
    ''' </summary>
    Private Sub txtMaterai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaterai.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim nMaterai As Double
            If txtMaterai.Text = "" Then
                txtMaterai.Text = 0
                nMaterai = txtMaterai.Text
            Else
                nMaterai = txtMaterai.Text
                txtMaterai.Text = Format(CDec(nMaterai), "###,##0")
                txtNotaris.Select()
            End If
        End If
    End Sub

    Private Sub txtMaterai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterai.KeyPress
        If InStr("0123456789.", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then e.KeyChar = ""
    End Sub

    Private Sub txtJaminan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJaminan.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPK.Select()
        End If
    End Sub

    ''' <summary>
    ''' The opening balance is skipped when it is locked, as it is for accounts that are not old
    ''' data or when Data_Awal is "Locked".
    ''' </summary>
    Private Sub txtPK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPK.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSaldo_Awal.Enabled = True Then
                txtSaldo_Awal.Select()
            Else
                btnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub txtSaldo_Awal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaldo_Awal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSaldo_Awal.Text = "" Then
                txtSaldo_Awal.Text = 0
            End If
            btnSimpan.Select()
        End If
    End Sub

    ''' <summary>
    ''' An empty fee is turned into 0 before formatting, so CDec never sees an empty string.
    ''' </summary>
    Private Sub txtNotaris_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotaris.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNotaris.Text = "" Then
                txtNotaris.Text = 0
            End If
            txtNotaris.Text = Format(CDec(txtNotaris.Text), "###,##0")
            txtAsuransi.Select()
        End If
    End Sub

    Private Sub txtAsuransi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAsuransi.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAsuransi.Text = "" Then
                txtAsuransi.Text = 0
            End If
            txtAsuransi.Text = Format(CDec(txtAsuransi.Text), "###,##0")
            txtJaminan.Select()
        End If
    End Sub

    ''' <summary>
    ''' Prints one copy of the cash-receipt report for the fees. The four amounts are summed and
    ''' converted to Int64, then spelled out with " Rupiah" appended. After that the report file is
    ''' loaded, its parameters are filled, the database login is applied and the report is printed.
    ''' </summary>
    Private Sub BuktiKasMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiKasMasukToolStripMenuItem.Click
        Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(txtAdmIDR.Text) + Convert.ToDecimal(txtMaterai.Text) + Convert.ToDecimal(txtNotaris.Text) + Convert.ToDecimal(txtAsuransi.Text))) + " Rupiah"
        GET_System()
        ' The report object is closed before loading, so it does not keep the previously loaded
        ' document.
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath + "\Report\KRK\rptKRK_Kas_Masuk.rpt")
        GET_PARAMETER()
        CrDBLogin()
        CR.ReportSource = cryRpt
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    ''' <summary>
    ''' Opens the credit-administration form with Source "KRK".
    ''' </summary>
    Private Sub btnCariAdm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariAdm.Click
        With Administrasi_Kredit
            .MdiParent = MDI_Parent
            .Source = "KRK"
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' ReportType has no leading dot, so it is set outside Report_Adm before that form is shown.
    ''' The same pattern repeats in the menu handlers below, each with its own report name.
    ''' </summary>
    Private Sub SuratPerjanjianPinjamanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratPerjanjianPinjamanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Perjanjian KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratPerjanjianPenyerahanJaminanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratPerjanjianPenyerahanJaminanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Perjanjian Jaminan KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Works only in Update mode. A form still in Simpan mode already holds an unsaved new account,
    ''' so it is left alone.
    ''' </summary>
    Private Sub btnNewRek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewRek.Click
        If btnSimpan.Text = "Simpan" Then Exit Sub

        txtNo_Rek.Text = ""
        FIRST_Load()
    End Sub

    ''' <summary>
    ''' Opens the layout menu at the point where the left button was clicked.
    ''' </summary>
    Private Sub btnLayout_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLayout.MouseClick
        If (e.Button = MouseButtons.Left) Then
            ContextLayout.Show(btnLayout, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Sets Sumber to the receivable note report file and opens it through Edit_layout.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Sumber = Application.StartupPath + "\Report\rptPB_Nota_Piutang.rpt"
        Edit_layout()
    End Sub

    Private Sub SuratPengakuanHutangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratPengakuanHutangToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Pengakuan Hutang KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratKuasaMenjualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratKuasaMenjualToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Kuasa Menjual KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratPersetujuanDanKuasaMenjualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratPersetujuanDanKuasaMenjualToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Surat Persetujuan dan Kuasa Menjual KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratJaminanKuasaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratJaminanKuasaToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Surat Jaminan / Kuasa KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SyaratSyaratFEOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyaratSyaratFEOToolStripMenuItem.Click
        With Report_Adm
            ReportType = "FEO KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub BuktiPenyerahanBarangJaminanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiPenyerahanBarangJaminanToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Bukti Serah Terima Jaminan KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SuratLainLainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuratLainLainToolStripMenuItem.Click
        With Report_Adm
            ReportType = "Lain-Lain KRK"
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

#End Region

End Class
