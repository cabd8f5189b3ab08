' Records a withdrawal from a customer's mandatory savings. It looks up the account and customer
' and caps the amount at the shown balance. It saves a TB_Header row and a balanced two-line
' journal (debit MDI_Parent.Tab_Wajib, credit MDI_Parent.Kas), and can print a Crystal Reports
' slip. For a new entry, both numbers are reserved up front: GET_NUM and GET_NUM_JURNAL propose
' IDs, INS_NUM and INS_NUM_JURNAL insert bare placeholder rows, and SIMPAN later fills them with
' UPDATEs. Closing or cancelling a new entry deletes those placeholders. Every database method
' opens and closes the shared CONN itself and shares the module-level Reader, so calls must run
' one after another.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class TB_Transaksi_Penarikan
    ''' <summary>
    ''' "New" means this form owns freshly reserved placeholder rows, which FormClosed and btnBatal
    ''' delete; any other value means an existing record is being edited, so SIMPAN first removes
    ''' its old journal lines. Load reads this field, so it must be set before the form loads.
    ''' </summary>
    Public Status As String
    Private Saldo_Lalu, Nominal, Saldo As Double
    Dim Normal_Post As String

    ''' <summary>
    ''' Finds today's highest transaction number for this branch and computer and writes the next
    ''' one into txtNo_Trx. Because the computer ID is part of the LIKE prefix, each workstation
    ''' counts its own series. The number is only reserved once INS_NUM runs.
    ''' </summary>
    Public Sub GET_NUM()
        Dim MyCommand As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TB_Header WHERE No_Trx LIKE '" & My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%'", CONN.Open)
        Dim DR As Object = MyCommand.ExecuteScalar
        Dim theMax As Integer
        Dim theId As String
        Dim kodeAngka As String
        Dim kodeJadi As String
        Dim length As Integer
        ' With no number yet today the sequence starts at 1, which the padding below turns into
        ' "0001".
        If DR Is DBNull.Value Then
            theMax = 1
            theId = 1
        Else
            ' Remove(0, 8) drops the first eight characters and treats the rest as the counter;
            ' that lines up with the prefix when branch code and computer ID are two characters
            ' together. Example: "12" & yyMMdd & "0007" leaves "0007", so 7 + 1 = 8.
            theMax = DR.Remove(0, 8)
            theMax = CInt(theMax) + 1
            theId = theMax.ToString()
        End If
        ' Pads the counter to four digits: 8 gets "000" and gives "0008", 45 gets "00" and gives
        ' "0045", 1234 gets nothing. A counter of five or more digits reaches no branch and is
        ' appended without padding.
        length = theId.Length
        If length = 1 Then
            kodeAngka = "000"
        ElseIf length = 2 Then
            kodeAngka = "00"
        ElseIf length = 3 Then
            kodeAngka = "0"
        ElseIf length = 4 Then
            kodeAngka = ""
        Else
        End If
        theId = (My.Settings.KodeCabang & "" & My.Settings.IDKomputer & "" & Format(DateTime.Today, "yyMMdd")) & kodeAngka & theMax.ToString()
        txtNo_Trx.Text = theId
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Reserves the number from GET_NUM by inserting a TB_Header row holding only No_Trx;
    ''' UPDATE_Transaksi fills in the other columns on save. It must run after GET_NUM has set
    ''' txtNo_Trx.
    ''' </summary>
    Public Sub INS_NUM()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into TB_Header (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                ' CONN is closed on both the success and the error path so the next method's
                ' CONN.Open can succeed.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads customer details by txtNo_ID, which CEK_Rekening fills, so it has to run after
    ''' CEK_Rekening. If no row matches, the fields keep whatever they held before.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read = True Then
                    txtNo_Identitas.Text = Reader.Item("No_Identitas")
                    txtNama.Text = Reader.Item("Nama_Nasabah")
                    txtAlamat.Text = Reader.Item("Alamat")
                    txtKota.Text = Reader.Item("Kota")
                    txtProv.Text = Reader.Item("Provinsi")
                    txtPekerjaan.Text = Reader.Item("Pekerjaan")
                    txtPhone.Text = Reader.Item("Telephone")
                    txtTempat_L.Text = Reader.Item("TempatLahir")
                    txtTanggal_L.Text = Reader.Item("TanggalLahir")
                    txtAgama.Text = Reader.Item("Agama")
                    txtSex.Text = Reader.Item("Sex")
                End If
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Looks up the account among rows with Status = 0. Column 1 gives the customer ID and column
    ''' 13 the balance. On an edit (Status not "New") the balance shown from the stored record is
    ''' left alone. Any exception is swallowed after closing CONN, with no message.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From Piutang_B_Nasabah_Q Where No_Rek=@No_Rek AND Status=0"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = cmd.ExecuteReader
                If Reader.Read = True Then
                    txtNo_ID.Text = Reader.GetValue(1)
                    If Me.Status = "New" Then
                        txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(13)), "###,##0")
                    End If
                    ' A zero or negative balance leaves nothing to withdraw, so focus goes back to
                    ' the account number rather than to the amount.
                    If Reader.GetValue(13) > 0 Then
                        txtNominal.Select()
                    Else
                        MsgBox("Nasabah ini tidak memiliki Tabungan Wajib yang bisa ditarik. Silahkan pilih Nasabah Lain.!!", vbExclamation)
                        txtNo_Rek.Select()
                    End If
                Else
                    MsgBox("Nasabah tidak ditemukan, atau kredit belum lunas. Masukkan kembali Nomor Rekening, atau tekan F5 untuk mencari.", vbExclamation)
                End If
                CONN.Close()
            Catch
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Fills the TB_Header row keyed by No_Trx: the placeholder from INS_NUM, or the existing row
    ''' on an edit. Convert.ToDecimal accepts the grouped text written by txtNominal_KeyDown, so
    ''' "25,000" is stored as 25000 under a comma-grouping culture.
    ''' </summary>
    Public Sub UPDATE_Transaksi()
        Dim cmd As New SqlCommand
        Dim SQL As String
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            SQL = "UPDATE TB_Header SET No_Trx=@No_Trx," & _
            "Tgl_Transaksi=@Tgl_Trx," & _
            "No_Rek=@No_Rek," & _
            "Penarikan=@Jumlah," & _
            "Jurnal_ID=@Jurnal_ID" & _
            " WHERE No_Trx=@No_Trx"
            .CommandText = SQL
        End With
        Try
            cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, vbCritical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Save order matters. The header is updated first. An edit deletes its old journal lines so
    ''' the Idx 1 and 2 lines are not duplicated. The journal head is then updated, which needs a
    ''' Jurnal_Head row from INS_NUM_JURNAL or an earlier save. Last, the debit and credit lines are
    ''' inserted for the same amount, e.g. 50,000 gives Debet 50000/Kredit 0 and Debet 0/Kredit
    ''' 50000.
    ''' </summary>
    Public Sub SIMPAN()
        UPDATE_Transaksi()
        If Me.Status <> "New" Then DELETE_DETAIL_JURNAL()
        UPDATE_HEAD_JURNAL()
        INS_JURNAL_DETAIL_Bunga_Deposito_Debet()
        INS_JURNAL_DETAIL_Kas_Kredit()
        Msg = MsgBox("Data Tersimpan. dan dijurnal secara otomatis.", vbInformation)
    End Sub
    ''' <summary>
    ''' Blanks every field, including txtNo_Trx and txtJurnal_ID, which the button handlers then
    ''' test to decide whether new numbers still need reserving.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        ' Setting the date can raise dtTanggal_ValueChanged. Because both ID boxes were cleared
        ' just above, that handler skips its deletes when Status is "New" and only reserves fresh
        ' numbers, so the record just saved is not removed.
        dtTanggal.Value = Date.Today.Date
        txtNo_Rek.Text = ""
        txtSaldo_Lalu.Text = 0
        txtNominal.Text = 0
        txtKeterangan.Text = ""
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
    End Sub
    ''' <summary>
    ''' Deletes the TB_Header row for txtNo_Trx, used to discard an unsaved placeholder.
    ''' </summary>
    Public Sub DELETE_Transaksi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "DELETE From TB_Header Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, vbCritical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Locks date, account and amount for records the user may not change.
    ''' </summary>
    Public Sub Disable_Content()
        dtTanggal.Enabled = False
        txtNo_Rek.Enabled = False
        txtNominal.Enabled = False

    End Sub
    ''' <summary>
    ''' Unlocks date, account and amount for new entries and permitted edits.
    ''' </summary>
    Public Sub Enable_Content()
        dtTanggal.Enabled = True
        txtNo_Rek.Enabled = True
        txtNominal.Enabled = True

    End Sub

    ''' <summary>
    ''' Proposes the next journal ID for the chosen date, not today: yyMMdd followed by a counter.
    ''' Remove(0, 6) strips the date part. Example: a highest ID of yyMMdd &amp; "1004" gives 1004 +
    ''' 1, so yyMMdd &amp; "1005".
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim MyCommand As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(dtTanggal.Value, "yyMMdd") & "%'", CONN.Open)
        Dim DR As Object = MyCommand.ExecuteScalar
        Dim theMax As Integer
        Dim theId As String
        If DR Is DBNull.Value Then
            theMax = 1001
            ' With no journal on that date the counter starts at 1001. The GoTo skips the
            ' increment so the first ID ends in 1001 rather than 1002.
            GoTo JUMP
        Else
            theId = DR
            theMax = CLng(theId.Remove(0, 6))
        End If
        theMax = theMax + 1
JUMP:   theId = Format(dtTanggal.Value, "yyMMdd") & theMax.ToString()
        txtJurnal_ID.Text = theId
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Reserves the journal ID by inserting a Jurnal_Head row with only No_Trx. CLng runs before
    ''' the Try, so a non-numeric txtJurnal_ID raises out of this method instead of showing the
    ''' message box.
    ''' </summary>
    Public Sub INS_NUM_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "Insert Into Jurnal_Head (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", Format(CLng(Me.txtJurnal_ID.Text), ""))
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Fills the reserved Jurnal_Head row with date, type "Auto" and the withdrawal total. The row
    ''' is matched on No_Trx, so a missing row means nothing is updated.
    ''' </summary>
    Public Sub UPDATE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "UPDATE Jurnal_Head SET No_Trx=@No_Trx," & _
            "Tanggal=@Tanggal," & _
            "Jenis_Trx=@Jenis_Trx," & _
            "Nominal=@Nominal" & _
            " WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Convert.ToDecimal(txtNominal.Text))
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Removes the Jurnal_Head row for the current journal ID when a placeholder is discarded.
    ''' </summary>
    Public Sub DELETE_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open()
            .CommandText = "Delete From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Removes all Jurnal_Detail lines of the current journal. SIMPAN uses it before re-inserting
    ''' lines on an edit, and cancel and close use it on discard.
    ''' </summary>
    Public Sub DELETE_DETAIL_JURNAL()
        cmdJurnal_Detail = New SqlCommand
        With cmdJurnal_Detail
            .Connection = CONN.Open
            .CommandText = "Delete From Jurnal_Detail Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
                CONN.Close()
            End Try
        End With
    End Sub

    Public Sub INS_JURNAL_DETAIL_Bunga_Deposito_Debet()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Tab_Wajib)
            .Parameters.AddWithValue("@NamaAkun", "Tabungan Wajib")
            .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Penarikan Tabungan Wajib No." & txtNo_Rek.Text & " AN. " & txtNama.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
            "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun," & _
            "@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
            End Try
            ' Closing after the Try ends CONN on both the success and the error path.
            CONN.Close()
        End With
    End Sub
    Public Sub INS_JURNAL_DETAIL_Kas_Kredit()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Kas)
            .Parameters.AddWithValue("@NamaAkun", "Kas")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Keterangan", "Penarikan Tabungan Wajib No." & txtNo_Rek.Text & " AN. " & txtNama.Text & "")
            .CommandText = "Insert Into Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                "VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun," & _
                "@Debet, @Kredit, @Keterangan)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, vbCritical)
            End Try
            CONN.Close()
        End With
    End Sub
    ''' <summary>
    ''' Pushes one value into each named report parameter; every name must exist in the loaded .rpt.
    ''' It reloads company name, address and phone through GET_System, and uses Bilangan, which
    ''' btnPrint_Click sets before calling this.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System() 'ambil settingan system
        ' Each block follows the same steps: take the parameter definition, take its current
        ' values, add one discrete value, then apply the set.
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

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNominal.Text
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
    ''' Reads company name, address and phone from the System table into shared fields; with several
    ''' rows, the last row read wins. If the query fails, each field becomes "-" so the report still
    ''' prints.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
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
    ''' <summary>
    ''' Enter with an empty box opens the search list. Otherwise, with AutoNum set, the number is
    ''' left-padded to eight digits ("123" becomes "00000123"). CEK_Rekening runs before CEK_Nasabah
    ''' because it supplies txtNo_ID.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
                Exit Sub
            End If
            If My.Settings.AutoNum = True Then
                txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0")
            End If
            CEK_Rekening()
            CEK_Nasabah()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' An unsaved new entry has its placeholder header and journal rows deleted. After a save,
    ''' Status is "New" again with freshly reserved numbers, so only those spares are removed. The
    ''' list form is refreshed afterwards.
    ''' </summary>
    Private Sub TBJ_Bunga_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Status = "New" Then
            DELETE_Transaksi()
            DELETE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
        End If
        TB_Header_List.btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' A new entry reserves both numbers: both IDs are computed first, then both placeholder rows
    ''' are inserted. Otherwise the shared Editing flag decides whether the fields unlock.
    ''' </summary>
    Private Sub TBJ_Bunga_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If Me.Status = "New" Then
            Enable_Content()
            GET_NUM()
            GET_NUM_JURNAL()
            INS_NUM()
            INS_NUM_JURNAL()
        Else
            If Editing = True Then
                Enable_Content()
                dtTanggal.Select()
            Else
                MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", vbExclamation)
                Disable_Content()
            End If
        End If
        dtTanggal.Select()
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub

    ''' <summary>
    ''' The journal ID embeds the chosen date, so a date change on a new entry drops the old
    ''' placeholders and reserves fresh numbers for the new date.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Me.Status = "New" Then
            If Me.txtJurnal_ID.Text <> "" Then DELETE_HEAD_JURNAL()
            If Me.txtNo_Trx.Text <> "" Then DELETE_Transaksi()
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
        End If
    End Sub

    ''' <summary>
    ''' Checks the amount on Enter. Above the shown balance it is capped: balance 100,000 and input
    ''' 150000 gives 100000, and focus stays put. Below zero it becomes 0. Otherwise it is
    ''' reformatted as "###,##0" ("25000" becomes "25,000") and focus moves to the description.
    ''' Non-numeric text makes the handler return.
    ''' </summary>
    Private Sub txtNominal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        If Not IsNumeric(txtNominal.Text) Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            Dim Saldo As Double = CDbl(Me.txtSaldo_Lalu.Text)
            Dim Nominal As Double = CDbl(Me.txtNominal.Text)
            If Me.txtNominal.Text = "" Then Me.txtNominal.Text = 0
            If Nominal > Saldo Then
                MsgBox("Penarikan lebih besar dari saldo. Penarikan akan disesuaikan.")
                Me.txtNominal.Text = Saldo
                Me.txtNominal.Select()
            ElseIf Nominal < 0 Then
                Me.txtNominal.Text = 0
                Me.txtNominal.Select()
            Else
                txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
                txtKeterangan.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits, '.', '-' and backspace (code 8) are accepted; any other key is replaced by
    ''' Chr(0), which suppresses it.
    ''' </summary>
    Private Sub txtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        If InStr("0123456789.-", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter supplies a default description when empty and enables save, print and cancel. Focus
    ''' goes to print when Auto_Print is set, otherwise to save.
    ''' </summary>
    Private Sub txtKeterangan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKeterangan.Text = "" Then
                txtKeterangan.Text = "Penarikan Tabungan Wajib AN. " & txtNama.Text & ""
            End If
            btnSimpan.Enabled = True
            btnPrint.Enabled = True
            btnBatal.Enabled = True
            If My.Settings.Auto_Print = True Then
                btnPrint.Focus()
            Else
                btnSimpan.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posted blocks changes to a closed period.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", vbInformation)
            Exit Sub
        End If
        SIMPAN()
        ' Logged before CLEAR_Text, since the number, amount and account are read from the fields
        ' that it blanks.
        Call LOG("Insert", "Penarikan Tabungan Wajib Kredit", Me.txtNo_Trx.Text, CDbl(txtNominal.Text), "Rek:" & txtNo_Rek.Text)
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        ' Resets the form for the next withdrawal and reserves its numbers unless the date change
        ' already did.
        Status = "New"
        If txtNo_Trx.Text = "" Then
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
        End If

    End Sub

    ''' <summary>
    ''' A new entry's placeholders are deleted before the form is reset. Numbers are then reserved
    ''' again only if the date change inside CLEAR_Text has not already done so. Posted is reset
    ''' afterwards.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        If Me.Status = "New" Then
            DELETE_Transaksi()
            DELETE_HEAD_JURNAL()
            DELETE_DETAIL_JURNAL()
        End If

        CLEAR_Text()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Status = "New"
        If txtNo_Trx.Text = "" Then
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
            INS_NUM_JURNAL()
        End If
        Posted = False
    End Sub

    ''' <summary>
    ''' Opens the customer search list marked with this caller's Status_Form value, as an MDI child
    ''' unless Mode is "Basic".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With PB_Nasabah_List
            .Status_Form = "From Transaksi TB"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", vbInformation)
            Exit Sub
        End If
        ' The amount in words is built before SIMPAN and CLEAR_Text, while txtNominal still holds
        ' the value; it goes to the "Terbilang" parameter.
        Bilangan = Terbilang(CLng(Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))) & " Rupiah"
        SIMPAN()

        ' The report is closed, reloaded from the Report folder and given its parameters and
        ' database login before one copy is sent to the printer.
        Call GET_System()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptPB_Penarikan_TB.rpt")
        Call GET_PARAMETER()
        Call CrDBLogin()
        CR.ReportSource = cryRpt
        cryRpt.PrintToPrinter(1, False, 1, 0)
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Status = "New"
        ' Unlike save and cancel, print reserves new numbers without first testing whether
        ' txtNo_Trx is empty.
        GET_NUM()
        INS_NUM()
        GET_NUM_JURNAL()
        INS_NUM_JURNAL()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the layout editor on the same report file that btnPrint_Click prints.
    ''' </summary>
    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Penarikan_TB.rpt"
        Edit_layout()
    End Sub

End Class
