' Runs a Windows form for entering savings transactions collected by one collector: the user picks
' a collector, then an account, a transaction kind and an amount, and the entry is written to
' TBS_Transaksi. A transaction number is reserved up front while Status is New: GET_NUM draws it
' and INS_NUM inserts a bare row. Saving updates that row; cancelling, closing or changing the
' date deletes it. Account lookups fill shared fields (previous balance, held amount, Pengendapan)
' that HITUNG_Saldo uses to compute and limit the new balance. Saving may first pass an
' authorization step, then adds a second row for transfers, can print a receipt and send a
' message, and reloads the collector's entries for today.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

''' <summary>
''' Every query goes through the shared connection CONN, and most methods open it while building
''' their command and close it when done. A reader must therefore be finished and closed before
''' another query starts.
''' </summary>
Public Class TBS_Transaksi_Kolektif
    ''' <summary>
    ''' Gate for saving: btnSimpan_Click calls SIMPAN only while this is True. Otorisasi sets it,
    ''' and it is reset to False by FIRST_LOAD, by a failed update and after each save.
    ''' </summary>
    Public Autorizhed As Boolean
    ''' <summary>
    ''' New means txtNo_Trx holds a number whose bare row was reserved by INS_NUM and must be
    ''' deleted if the entry is abandoned. Edit means the fields were loaded from an existing saved
    ''' row, which must not be deleted.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Previous balance, amount and new balance of the current entry, set by HITUNG_Saldo or
    ''' HITUNG_Saldo_Lalu; GET_PARAMETER prints Saldo_Lalu and Saldo.
    ''' </summary>
    Dim Saldo_Lalu As Double
    Dim Nominal As Double
    Dim Saldo As Double
    ''' <summary>
    ''' Debet or Kredit as read by Read_Normal_Post; decides whether the amount is subtracted or
    ''' added and which column UPDATE_Transaksi fills.
    ''' </summary>
    Dim Normal_Post As String
    ''' <summary>
    ''' Held amount from CEK_Jaminan, zero when the account has no TBS_Jaminan row; HITUNG_Saldo
    ''' keeps a debit from taking the balance below it.
    ''' </summary>
    Dim Locked_Saldo As Double
    ''' <summary>
    ''' Minimum balance read with the account in CEK_Rekening; HITUNG_Saldo checks it after the held
    ''' amount.
    ''' </summary>
    Dim Pengendapan As Double
    ''' <summary>
    ''' Set by CEK_Rekening when the user agrees to reactivate an inactive account; SIMPAN then sets
    ''' Aktif back to 1.
    ''' </summary>
    Dim Reactivate As Boolean = False
    ''' <summary>
    ''' Read with the customer in CEK_Nasabah, left empty when it cannot be read, and passed to SMS
    ''' after a save.
    ''' </summary>
    Dim TelegramID As String
    ''' <summary>
    ''' Set when the update in UPDATE_Transaksi throws; SIMPAN and btnSimpan_Click stop on it, so
    ''' nothing more is written, logged or printed.
    ''' </summary>
    Dim Update_Gagal As Boolean = False

    ''' <summary>
    ''' Prepares the form for a fresh entry or sets edit access. For a new entry the kind list is
    ''' bound before any number is drawn. GET_NUM must run before INS_NUM and GET_NUM_Tf because
    ''' both read txtNo_Trx. SelectedIndex = 0 comes last so the SelectedIndexChanged handler sees
    ''' the finished numbers. Focus goes to the collector box until a collector name is shown.
    ''' </summary>
    Public Sub FIRST_LOAD()


        If Status = "New" Then
            SELECT_Jenis()
            With cboJenis
                .DataSource = dsJenis.Tables("MDT_Jenis")
                .DisplayMember = "Jenis"
                .ValueMember = "Kode"
            End With
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()

            GET_NUM_Tf()

            cboJenis.SelectedIndex = 0
            btnSimpan.Text = "Save"
        Else
            ' Editing decides both whether the fields open up here and, below, whether the date
            ' can be changed.
            If Editing = True Then
                Enable_Content()
            Else
                MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
                Disable_Content()
            End If
        End If

        If Editing = True Then
            dtTanggal.Enabled = True
        Else
            dtTanggal.Enabled = False
        End If
        If txtNamaKolektor.Text = "" Then
            txtKolektor.Select()
        Else
            txtNo_Rek.Select()
        End If

        Autorizhed = False
    End Sub

    ''' <summary>
    ''' Finds the next free number for today: the largest No_Trx that starts with the branch code,
    ''' computer ID and today's yyMMdd, plus one, padded to five digits. With no match for today the
    ''' counter starts at 1, so the number ends in 00001.
    ''' </summary>
    Public Sub GET_NUM()
        Dim TMP_A As String
        Dim Sisa As Integer
        Dim Mex_Nomor As Integer
        Dim NUMTRX As String = "SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE '" & My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%'"
        Dim CMD As SqlCommand = New SqlCommand(NUMTRX, CONN.Open)
        Dim LastNo As Object = CMD.ExecuteScalar()
        Dim GetNo As String
        If LastNo Is DBNull.Value Then
            Mex_Nomor = 1
            GetNo = 1
        Else
            ' Everything after the first eight characters is parsed as the counter. Example: if
            ' that tail is 00041, Mex_Nomor becomes 42, GetNo is "42" with length 2, TMP_A is
            ' "000" and the new number ends in 00042.
            Mex_Nomor = CInt(LastNo.Remove(0, 8))
            Mex_Nomor = Mex_Nomor + 1
            GetNo = Mex_Nomor.ToString
        End If

        Sisa = GetNo.Length
        ' Pads the counter to five digits. A counter of six or more digits matches no case, so
        ' TMP_A stays Nothing and adds no characters.
        Select Case Sisa
            Case 1
                TMP_A = "0000"
            Case 2
                TMP_A = "000"
            Case 3
                TMP_A = "00"
            Case 4
                TMP_A = "0"
            Case 5
                TMP_A = ""
        End Select

        ' The prefix always uses today's date, not the date chosen in dtTanggal.
        GetNo = My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") & TMP_A & Mex_Nomor.ToString
        txtNo_Trx.Text = GetNo

        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reserves the number in txtNo_Trx by inserting a row that holds only No_Trx and the default
    ''' Kas_ID. UPDATE_Transaksi later fills this same row by No_Trx. DELETE_Transaksi removes it if
    ''' the entry is cancelled, the form closes or the date changes while Status is New. A failed
    ''' insert is only reported in a message box.
    ''' </summary>
    Public Sub INS_NUM()
        Dim INS As New SqlCommand
        With INS
            .Connection = CONN.Open
            .CommandText = "Insert Into TBS_Transaksi (No_Trx,Kas_ID) VALUES(@No_Trx," & My.Settings.DefaultKas & ")"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)

            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Derives the destination row's number as the main number plus one, with the same prefix and
    ''' padding as GET_NUM, so txtNo_Trx must already be set. Example: a main number ending in 00042
    ''' gives one ending in 00043. No row is reserved for it here; UPDATE_Transaksi_tf inserts that
    ''' row at save time.
    ''' </summary>
    Public Sub GET_NUM_Tf()
        Dim TMP_A As String
        Dim Sisa As Integer
        Dim Mex_Nomor As Integer = CInt(txtNo_Trx.Text.Remove(0, 8))
        Mex_Nomor = Mex_Nomor + 1
        Dim GetNo As String = Mex_Nomor.ToString

        Sisa = GetNo.Length
        Select Case Sisa
            Case 1
                TMP_A = "0000"
            Case 2
                TMP_A = "000"
            Case 3
                TMP_A = "00"
            Case 4
                TMP_A = "0"
            Case 5
                TMP_A = ""
        End Select

        GetNo = My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") & TMP_A & Mex_Nomor.ToString
        txtNo_Trx_Tf.Text = GetNo

    End Sub

    ''' <summary>
    ''' Loads the five transaction kinds this form offers into table MDT_Jenis of dsJenis for
    ''' cboJenis. The dataset is cleared first because Fill appends rows, so a repeat call, as in
    ''' DG_to_TEXT, would otherwise list each kind twice.
    ''' </summary>
    Public Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlCommand
            With cmdJenis
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From TBS_Jenis_Trx WHERE Kode='1001' OR Kode='2001' OR Kode='2002' Or Kode='2004' OR Kode='4002'"
            End With

            daJenis = New SqlDataAdapter(cmdJenis)
            dsJenis.Clear()
            daJenis.Fill(dsJenis, "MDT_Jenis")
            CONN.Close()

            dtJenis = dsJenis.Tables("MDT_Jenis")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the customer's details into the display fields by txtNo_ID, which CEK_Rekening fills,
    ''' so CEK_Rekening must run first. With no match the fields keep their old values. Any error is
    ''' swallowed after the connection is closed.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim Cek As New SqlCommand
        With Cek
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With

        Try
            Reader = Cek.ExecuteReader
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
                ' TelegramID gets its own Try so that a missing or null value leaves it empty
                ' without skipping the other fields.
                Try
                    TelegramID = Reader("TelegramID")
                Catch ex As Exception
                    TelegramID = ""
                End Try
            End If
            CONN.Close()
        Catch
            CONN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the account in TBS_Nasabah_Q by txtNo_Rek and reads, by position, the active flag
    ''' (8), customer ID (1) and balance (7), plus Pengendapan by name. An inactive account asks
    ''' whether to reactivate it on save, recorded in Reactivate. The previous balance is
    ''' overwritten only for a new entry, because in edit mode DG_to_TEXT already shows the one
    ''' HITUNG_Saldo_Lalu worked out.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim Cek As New SqlCommand
        With Cek
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = Cek.ExecuteReader
            If Reader.Read Then
                If Reader.GetBoolean(8) = False Then
                    Msg = MsgBox("Nasabah Nonaktif. Lanjutkan Transaksi dan Aktifkan Kembali Nasabah?" & vbCrLf & "Yes : Aktifkan" & vbCrLf & "No : Transaksi Tanpa Mengaktifkan", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If Msg = MsgBoxResult.Yes Then
                        Reactivate = True
                    Else
                        Reactivate = False
                    End If

                    txtNo_ID.Text = Reader.GetValue(1)
                    If Status = "New" Then
                        txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                    End If
                    Pengendapan = Reader("Pengendapan")

                    cboJenis.Focus()

                Else
                    txtNo_ID.Text = Reader.GetValue(1)
                    If Status = "New" Then
                        txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                    End If
                    Pengendapan = Reader("Pengendapan")

                    cboJenis.Focus()
                    Reactivate = False
                End If


            Else
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            CONN.Close()
        Catch
            CONN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the transfer destination account and shows its balance for a new entry. Only a
    ''' found account enables txtNominal, which cboJenis_SelectedIndexChanged keeps disabled for a
    ''' transfer until a destination balance is known.
    ''' </summary>
    Public Sub CEK_Rekening_Tf()
        Dim Cek As New SqlCommand
        With Cek
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek_Tf.Text)
        End With

        Try
            Reader = Cek.ExecuteReader
            If Reader.Read Then
                If Status = "New" Then
                    txtSaldo_Lalu_Tf.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                End If
                txtNominal.Enabled = True
                txtNominal.Select()
            Else
                MsgBox("Rekening tidak ditemukan. Masukkan kembali No Rekening Tujuan atau Klik Tombil Cari", MsgBoxStyle.Exclamation)
                txtNo_Rek_Tf.Select()
            End If
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets Locked_Saldo from the first TBS_Jaminan row whose No_Rek_Tab is this account, or to
    ''' zero when there is none.
    ''' </summary>
    Public Sub CEK_Jaminan()
        Dim Cek As New SqlCommand
        With Cek
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Jaminan WHERE No_Rek_Tab=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = Cek.ExecuteReader
            If Reader.Read Then

                Locked_Saldo = Reader("Saldo_Kredit")
            Else

                Locked_Saldo = 0
            End If
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads whether the selected kind posts as Debet or Kredit. Appending an empty string turns a
    ''' Nothing SelectedValue into an empty key. When no kind matches, Normal_Post keeps its
    ''' previous value.
    ''' </summary>
    Public Sub Read_Normal_Post()
        Dim Reader_Normal_Post As New SqlCommand
        With Reader_Normal_Post
            .Connection = CONN.Open
            .CommandText = "Select (Normal_Post) From TBS_Jenis_Trx Where Kode=@Kode"
            .Parameters.AddWithValue("@Kode", cboJenis.SelectedValue & "")
        End With

        Try
            Reader = Reader_Normal_Post.ExecuteReader
            If Reader.Read Then
                Normal_Post = Reader.GetValue(0)
            End If
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the new balance from the amount text: a Debet kind subtracts the amount from the
    ''' previous balance, a Kredit kind adds it. For Penutupan the amount is set to the whole
    ''' previous balance. Changing txtNominal.Text inside this method raises TextChanged, which runs
    ''' the method again on the new text before the current call goes on.
    ''' </summary>
    Public Sub HITUNG_Saldo()
        Read_Normal_Post()

        Saldo_Lalu = CDbl(txtSaldo_Lalu.Text)

        If cboJenis.Text = "Penutupan" Then
            txtNominal.Text = txtSaldo_Lalu.Text
        Else
            If txtNominal.Text = "" Then
                txtNominal.Text = 0
            End If
        End If
        ' Leaves every field untouched while the text is not a number, for example when only "-"
        ' has been typed.
        If Not IsNumeric(txtNominal.Text) Then Exit Sub

        Nominal = CDbl(txtNominal.Text)
        If Normal_Post = "Debet" Then
            txtNominal.ForeColor = Color.Red

            ' Balance limits apply only to debits other than Penutupan, once the new balance falls
            ' under TBS_Saldo_Minimum, the held amount or Pengendapan. The held amount is checked
            ' first. Pengendapan is checked only when nothing is held or the balance stays at or
            ' above the held amount.
            Saldo = Saldo_Lalu - Nominal
            If cboJenis.Text <> "Penutupan" Then
                If Saldo < My.Settings.TBS_Saldo_Minimum Or Saldo < Locked_Saldo Or Saldo < Pengendapan Then
                    If Saldo < Locked_Saldo And Locked_Saldo > 0 Then
                        MsgBox("Penarikan melebihi saldo terkunci sebagai jaminan. Saldo terkecil yang terkunci adalah Rp. " & Format(CDec(Locked_Saldo), "###,##0") & ". Jumlah penarikan akan disesuaikan.")
                        ' Example: previous balance 500,000, amount 450,000 and 100,000 held give
                        ' Saldo 50,000, so the amount becomes 400,000. Setting the text reruns
                        ' this method, so when control returns here the shared Saldo field already
                        ' holds 100,000, and that is what is shown. Math.Max keeps the amount at
                        ' zero when the balance is already under the held amount.
                        txtNominal.Text = Format(CDec(Math.Max(Saldo_Lalu - Locked_Saldo, 0)), "###,##0")
                        txtNominal.SelectAll()
                    Else
                        If Saldo < Pengendapan Then
                            MsgBox("Penarikan melebihi endapan terkecil yang diperbolehkan. Endapan terkecil adalah Rp. " & Format(CDec(Pengendapan), "###,##0") & ". Jumlah penarikan akan disesuaikan.")
                            ' Example: previous balance 100,000, Pengendapan 25,000 and nothing
                            ' held; an amount of 90,000 would leave 10,000, so the amount becomes
                            ' 75,000. Math.Max keeps it at zero when the balance is already below
                            ' Pengendapan.
                            txtNominal.Text = Format(CDec(Math.Max(Saldo_Lalu - Pengendapan, 0)), "###,##0")
                            txtNominal.SelectAll()
                        End If
                    End If
                End If
            End If
        ElseIf Normal_Post = "Kredit" Then
            txtNominal.ForeColor = Color.Blue
            Saldo = Saldo_Lalu + Nominal
        End If

        txtSaldo.Text = Format(CDec(Saldo), "###,##0")

        ' For a transfer, the destination's new balance is its previous balance plus the same
        ' amount. The empty Catch leaves txtSaldo_Tf unchanged while no destination balance has
        ' been read.
        If cboJenis.Text = "Transfer" Then
            Try
                Dim Saldo_Lalu_Tf As Double = CDbl(txtSaldo_Lalu_Tf.Text)
                Dim Saldo_Tf As Double = Saldo_Lalu_Tf + Nominal

                txtSaldo_Tf.Text = Format(CDec(Saldo_Tf), "###,##0")
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes the entry into the row reserved by INS_NUM, or into the loaded row when editing,
    ''' matching on No_Trx. The amount goes to Debet or Kredit according to Normal_Post, with zero
    ''' in the other column, so HITUNG_Saldo must have run for the current kind. Transfers book
    ''' against MDI_Parent.Simpanan_Sukarela instead of the default cash account. Success clears
    ''' Posted and Update_Gagal; an error sets Update_Gagal.
    ''' </summary>
    Public Sub UPDATE_Transaksi()
        Dim UPD As New SqlCommand
        With UPD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Trx", cboJenis.SelectedValue)
            ' If Normal_Post is neither value, no @Debet or @Kredit parameter is added, the
            ' command throws and Update_Gagal is set.
            If Normal_Post = "Debet" Then
                .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtNominal.Text))
                .Parameters.AddWithValue("@Kredit", 0)
            ElseIf Normal_Post = "Kredit" Then
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            End If
            .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo.Text))
            .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)

            If cboJenis.Text <> "Transfer" Then
                .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Else
                .Parameters.AddWithValue("@Kas_ID", MDI_Parent.Simpanan_Sukarela)
            End If

            .CommandText = "UPDATE TBS_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet,Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID,Kas_ID=@Kas_ID,Kolektor=@Kolektor WHERE No_Trx=@No_Trx"
        End With

        Try
            UPD.ExecuteNonQuery()
            Posted = False
            Update_Gagal = False
            CONN.Close()
        Catch ex As Exception
            MsgBox("ERROR Update Transaksi " + ex.Message, MsgBoxStyle.Critical)
            Update_Gagal = True
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the destination side of a transfer as a new row numbered by GET_NUM_Tf. It credits
    ''' the same amount with the balance from txtSaldo_Tf and shares the main row's Jurnal_ID,
    ''' collector and cash account. An error is only reported; the main row written before it stays.
    ''' </summary>
    Public Sub UPDATE_Transaksi_tf()
        Dim UPD_tf As New SqlCommand
        With UPD_tf
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx_Tf.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek_Tf.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Trx", 1003)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Convert.ToDecimal(txtNominal.Text))
            .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo_Tf.Text))
            .Parameters.AddWithValue("@Keterangan", txtKeterangan_Tf.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", MDI_Parent.Simpanan_Sukarela)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID,Kolektor) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID,@Kolektor)"
        End With

        Try
            UPD_tf.ExecuteNonQuery()
            Posted = False
            CONN.Close()
        Catch ex As Exception
            MsgBox("ERROR Update Transaksi Tujuan" + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Marks the account inactive after a Penutupan. The Finally closes the connection but lets an
    ''' error pass up to SIMPAN.
    ''' </summary>
    Public Sub TUTUP_Tabungan()
        Dim UPD As New SqlCommand
        With UPD
            .Connection = CONN.Open
            .CommandText = "UPDATE TBS_Nasabah SET Aktif=0 WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                .ExecuteNonQuery()
            Finally
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Sets the account active again when the user chose reactivation in CEK_Rekening; an error
    ''' passes up to the caller after the connection is closed.
    ''' </summary>
    Public Sub REACTIVATE_Tabungan()
        Dim UPD As New SqlCommand
        With UPD
            .Connection = CONN.Open
            .CommandText = "UPDATE TBS_Nasabah SET Aktif=1 WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                .ExecuteNonQuery()
            Finally
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the main row first and stops if that failed, so no destination row, closing or
    ''' reactivation happens without it. The transfer and closing steps are chosen by the kind's
    ''' display text, not by its kode.
    ''' </summary>
    Public Sub SIMPAN()
        UPDATE_Transaksi()
        If Update_Gagal Then
            Exit Sub
        End If

        If cboJenis.Text = "Transfer" Then
            UPDATE_Transaksi_tf()
        End If

        If cboJenis.Text = "Penutupan" Then
            TUTUP_Tabungan()
        End If

        If Reactivate = True Then
            REACTIVATE_Tabungan()
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry fields for the next transaction, and several assignments raise events.
    ''' txtNo_Trx is emptied first, so a date change fired by the date reset deletes nothing. The
    ''' index change runs cboJenis_SelectedIndexChanged. The amount change runs HITUNG_Saldo, and
    ''' because txtSaldo_Lalu is zeroed first, that run sees a previous balance of 0.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        dtTanggal.Value = Date.Today.Date
        txtNo_Rek.Text = ""
        txtSaldo_Lalu.Text = 0
        cboJenis.SelectedIndex = 0
        txtNominal.Text = 0
        txtSaldo.Text = 0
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
    ''' Deletes the row numbered in txtNo_Trx; every caller uses it only while Status is New, which
    ''' is when that row is a reserved placeholder.
    ''' </summary>
    Public Sub DELETE_Transaksi()
        Dim DEL As New SqlCommand
        With DEL
            .Connection = CONN.Open
            .CommandText = "DELETE From TBS_Transaksi Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With

        Try
            DEL.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Locks the four fields that define a transaction; the collector box and buttons keep their
    ''' state.
    ''' </summary>
    Public Sub Disable_Content()
        dtTanggal.Enabled = False
        txtNo_Rek.Enabled = False
        cboJenis.Enabled = False
        txtNominal.Enabled = False
    End Sub

    Public Sub Enable_Content()
        dtTanggal.Enabled = True
        txtNo_Rek.Enabled = True
        cboJenis.Enabled = True
        txtNominal.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks the collector code, shows the collector's name and then loads today's entries for
    ''' that collector. The reader and connection are closed before Fill_DG because its queries run
    ''' on the same CONN. An unknown code clears the name, so FIRST_LOAD and btnSimpan_Click send
    ''' focus back to txtKolektor.
    ''' </summary>
    Public Sub CEK_Kolektor()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .CommandText = "Select * From TBS_Kolektor Where ID_Kolektor=@Kolektor"
        End With

        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNamaKolektor.Text = Reader("Nama")
                Reader.Close()
                CONN.Close()
                Fill_DG()
                txtNo_Rek.Select()
            Else
                Reader.Close()
                CONN.Close()
                txtNamaKolektor.Text = ""
                MsgBox("Kolektor Tidak Ditemukan", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            CONN.Close()
        End Try
    End Sub

    Sub Fill_DG()
        ' Lists entries dated Today, whatever dtTanggal shows. The date is passed as a parameter.
        strSQLTBS_Transaksi = "Select * From TBS_Transaksi Where Tgl_Trx = @Tgl_Trx AND Kolektor=@Kolektor Order By No_Trx"
        ' Order matters: the query text must be set before SELECT_TBS_Transaksi runs, DG is bound
        ' before FORMAT_DG touches its columns, and SUM_DG totals the same day and collector.
        SELECT_TBS_Transaksi()
        DG_TBS_Transaksi()
        FORMAT_DG()
        SUM_DG()

    End Sub

    ''' <summary>
    ''' Runs strSQLTBS_Transaksi, which Fill_DG sets, with the collector and today's date into table
    ''' MDT_TBS_Transaksi. The dataset is cleared first so a reload replaces the rows instead of
    ''' adding to them.
    ''' </summary>
    Public Sub SELECT_TBS_Transaksi()
        Try
            cmdTBS_Transaksi = New SqlCommand
            With cmdTBS_Transaksi
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = strSQLTBS_Transaksi
                .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
                .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            End With

            daTBS_Transaksi = New SqlDataAdapter(cmdTBS_Transaksi)
            dsTBS_Transaksi.Clear()
            daTBS_Transaksi.Fill(dsTBS_Transaksi, "MDT_TBS_Transaksi")
            CONN.Close()

            dtTBS_Transaksi = dsTBS_Transaksi.Tables("MDT_TBS_Transaksi")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through DefaultViewManager with DataMember selects MDT_TBS_Transaksi by name, so DG
    ''' shows whatever SELECT_TBS_Transaksi last loaded.
    ''' </summary>
    Public Sub DG_TBS_Transaksi()
        With DG
            .DataSource = dsTBS_Transaksi.DefaultViewManager
            .DataMember = "MDT_TBS_Transaksi"
        End With
    End Sub

    ''' <summary>
    ''' Column positions follow the order the rest of the form reads them in: 0 number, 1 account, 2
    ''' date, 3 kode, 4 Debet, 5 Kredit, 6 balance, 7 description, 8 Jurnal_ID. A change in the
    ''' table's column order shifts every index here and in the DG handlers.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 90
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            .Columns(7).Width = 100
            .Columns(8).Width = 60
            With .Columns(3)
                .HeaderText = "COD"
                .Width = 40
            End With
            With .Columns(4)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(5)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            ' Columns 7 and 8 were already sized above; these later values, 200 and 70, are the
            ' ones that remain.
            .Columns(7).Width = 200
            .Columns(8).Width = 70
            .Columns(9).Width = 50
            .Columns("Kas_ID").Visible = False
            .Columns("Kolektor").Visible = False
            .Columns("Jurnal_ID").Visible = False
            .Columns("User_ID").Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Totals Debet and Kredit for today and this collector and shows Kredit minus Debet as the net
    ''' intake. Example: Kredit 300,000 and Debet 120,000 give 180,000. With no rows both sums come
    ''' back NULL, CDec throws, and the Catch shows zeros.
    ''' </summary>
    Public Sub SUM_DG()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select SUM([Debet]), SUM([Kredit]) From TBS_Transaksi Where Tgl_Trx = @Tgl_Trx AND Kolektor=@Kolektor "
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
        End With
        Reader = CMD.ExecuteReader

        Try
            While Reader.Read
                txtSumDebet.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                txtSumKredit.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                txtSumMasuk.Text = Format(CDec(Reader.GetValue(1) - Reader.GetValue(0)), "###,##0")
            End While
            CONN.Close()
        Catch ex As Exception
            txtSumDebet.Text = Format(0D, "###,##0")
            txtSumKredit.Text = Format(0D, "###,##0")
            txtSumMasuk.Text = Format(0D, "###,##0")
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row selected in DG by its number in column 0, whatever txtNo_Trx holds.
    ''' </summary>
    Public Sub DEL_TBS_Transaksi()
        Dim DEL_Rec As New SqlCommand
        With DEL_Rec
            .Connection = CONN.Open
            .CommandText = "DELETE FROM TBS_Transaksi WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", DG(0, DG.CurrentRow.Index).Value)
        End With

        Try
            DEL_Rec.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works back from a saved row to the balance before it. A positive Debet was taken out, so it
    ''' is added back; otherwise the Kredit is subtracted. Example: Debet 50,000 with Saldo 200,000
    ''' gives 250,000; Kredit 50,000 with Saldo 200,000 gives 150,000. Must run before DG_to_TEXT,
    ''' which shows Saldo_Lalu and Saldo.
    ''' </summary>
    Public Sub HITUNG_Saldo_Lalu()
        If DG(4, DG.CurrentRow.Index).Value > 0 Then
            Normal_Post = "Debet"
            Nominal = DG(4, DG.CurrentRow.Index).Value
        Else
            Normal_Post = "Kredit"
            Nominal = DG(5, DG.CurrentRow.Index).Value
        End If

        Saldo = DG(6, DG.CurrentRow.Index).Value

        If Normal_Post = "Debet" Then
            Saldo_Lalu = Saldo + Nominal
        ElseIf Normal_Post = "Kredit" Then
            Saldo_Lalu = Saldo - Nominal

        End If
    End Sub

    ''' <summary>
    ''' Loads the selected DG row into the entry fields for editing and does nothing when DG has no
    ''' rows.
    ''' </summary>
    Public Sub DG_to_TEXT()
        If DG.RowCount < 1 Then
            Exit Sub
        End If
        ' Status becomes Edit before the date is written. This way dtTanggal_ValueChanged neither
        ' deletes the row now named in txtNo_Trx, which is the loaded row, nor reserves a new
        ' number.
        Status = "Edit"
        txtNo_Trx.Text = DG(0, DG.CurrentRow.Index).Value
        txtNo_Rek.Text = DG(1, DG.CurrentRow.Index).Value
        dtTanggal.Text = DG(2, DG.CurrentRow.Index).Value

        ' The kinds are reloaded and rebound so that SelectedValue below can find the row's kode.
        SELECT_Jenis()
        With cboJenis
            .DataSource = dsJenis.Tables("MDT_Jenis")
            .DisplayMember = "Jenis"
            .ValueMember = "Kode"
        End With

        cboJenis.SelectedValue = DG(3, DG.CurrentRow.Index).Value
        ' The previous balance is filled before the amount, because setting txtNominal runs
        ' HITUNG_Saldo, which reads txtSaldo_Lalu.
        txtSaldo_Lalu.Text = Format(CDec(Saldo_Lalu), "###,##0")
        If DG(4, DG.CurrentRow.Index).Value > 0 Then
            txtNominal.Text = Format(CDec(DG(4, DG.CurrentRow.Index).Value), "###,##0")
        Else
            txtNominal.Text = Format(CDec(DG(5, DG.CurrentRow.Index).Value), "###,##0")
        End If
        txtSaldo.Text = Format(CDec(Saldo), "###,##0")
        txtKeterangan.Text = DG(7, DG.CurrentRow.Index).Value
        txtJurnal_ID.Text = DG(8, DG.CurrentRow.Index).Value
    End Sub

    ''' <summary>
    ''' Warns when this account already has an entry today from this collector. Answering No calls
    ''' Batal, which removes the reserved row and clears txtNo_Rek. txtNo_Rek_KeyDown checks for
    ''' that empty text before looking the account up.
    ''' </summary>
    Public Sub Cek_Double_Trx()
        Dim CEK As New SqlCommand
        With CEK
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Transaksi Where Tgl_Trx = @Tgl_Trx AND Kolektor=@Kolektor AND No_Rek=@No_Rek"
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Reader = .ExecuteReader
            Dim Ada_Trx As Boolean = Reader.Read
            Reader.Close()
            CONN.Close()
            If Ada_Trx Then
                Msg = MsgBox("Rekening Ini Sudah Melakukan Transaksi. Lanjutkan Transaksi ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                If Msg = MsgBoxResult.No Then
                    Batal()
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Puts the placeholder Auto into txtJurnal_ID; UPDATE_Transaksi stores that text as Jurnal_ID.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Fills the receipt's parameters on cryRpt, which must already be loaded, as btnSimpan_Click
    ''' does. Each block looks up one parameter by name, adds a single discrete value and applies
    ''' it. A new parameter means another such block with a name the report defines. Bilangan comes
    ''' from the caller, and Saldo_Lalu and Saldo are whatever the last balance calculation left.
    ''' </summary>
    Public Sub GET_PARAMETER()

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        ' Refreshes Naper, Alamat and Telpon before the first three blocks use them.
        GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Username
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jenis")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = cboJenis.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo_Lalu")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Saldo_Lalu
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        ' The amount goes in as its formatted text, while the balances go in as numbers.
        crParameterDiscreteValue.Value = txtNominal.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Saldo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads the institution name, address and phone for the receipt. If the query returns several
    ''' rows the last one wins; on an error all three become "-".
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
    ''' Enter on an empty box opens the account search. Otherwise the number is left-padded with
    ''' zeros to eight characters when AutoNum is on (123 becomes 00000123), checked for an earlier
    ''' entry today, then looked up. CEK_Rekening must come before CEK_Nasabah, which needs the
    ''' customer ID it sets. F5 also opens the search.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum Then
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0")
                End If
                Cek_Double_Trx()
                If txtNo_Rek.Text <> "" Then
                    CEK_Rekening()
                    CEK_Nasabah()
                    CEK_Jaminan()
                End If
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Drops the reserved row when the form closes with an unsaved new entry.
    ''' </summary>
    Private Sub TBS_Transaksi_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            DELETE_Transaksi()
        End If
    End Sub

    ''' <summary>
    ''' Clears the collector fields before FIRST_LOAD, so FIRST_LOAD puts focus on txtKolektor.
    ''' </summary>
    Private Sub TBS_Transaksi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        txtKolektor.Text = ""
        txtNamaKolektor.Text = ""
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Enter moves on to the amount, writing 0 first so HITUNG_Saldo has a number to work with.
    ''' </summary>
    Private Sub cboJenis_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboJenis.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                txtNominal.Text = 0
            End If
            txtNominal.Select()
        End If
    End Sub

    Private Sub dtTanggal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub

    ''' <summary>
    ''' While a new entry is open, a date change deletes the reserved row and reserves a fresh
    ''' number, which GET_NUM still builds from today's date. GET_NUM_Tf runs right after GET_NUM so
    ''' that the transfer number follows the new main number.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(sender As Object, e As System.EventArgs) Handles dtTanggal.ValueChanged
        If Status = "New" Then
            If txtNo_Trx.Text <> "" Then
                DELETE_Transaksi()
            End If
            GET_NUM()
            GET_NUM_Tf()
            INS_NUM()
            GET_NUM_JURNAL()
        End If
    End Sub

    ''' <summary>
    ''' Enter accepts the amount only when it is a non-zero number; Penutupan may also be zero.
    ''' HITUNG_Saldo runs first so any limit adjustment is applied. The amount is then reformatted
    ''' with thousands separators, and that change runs HITUNG_Saldo once more through TextChanged.
    ''' </summary>
    Private Sub txtNominal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
            ElseIf (Not IsNumeric(txtNominal.Text) OrElse CDbl(txtNominal.Text) = 0) And cboJenis.Text <> "Penutupan" Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
            Else
                HITUNG_Saldo()

                txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
                txtKeterangan.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits, ".", "-" and Backspace through; any other key becomes Chr(0), so nothing
    ''' is typed. Group separators in the box come from formatting by code, not from typing.
    ''' </summary>
    Private Sub txtNominal_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        If Not ((InStr("0123456789.-", e.KeyChar) <> 0) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the new balance current on every change, including text set by code.
    ''' </summary>
    Private Sub txtNominal_TextChanged(sender As Object, e As System.EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub

    ''' <summary>
    ''' On Enter, an empty description gets a default built from the kind and either the destination
    ''' account or the customer name. A transfer also gets a destination description naming the
    ''' source account. Save and Cancel are enabled here.
    ''' </summary>
    Private Sub txtKeterangan_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKeterangan.Text = "" Then
                If cboJenis.Text = "Transfer" Then
                    txtKeterangan.Text = cboJenis.Text + " Ke " & txtNo_Rek_Tf.Text
                Else
                    txtKeterangan.Text = cboJenis.Text & " Tabungan AN. " & txtNama.Text
                End If
            End If

            If cboJenis.Text = "Transfer" Then
                txtKeterangan_Tf.Text = cboJenis.Text + " Dari " & txtNo_Rek.Text
            End If

            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Decides whether saving may go ahead. A TBS_Otorisasi of 0 turns the check off, and only
    ''' Penarikan amounts above it open the Authorize form. In every other case Autorizhed is set
    ''' and Save is clicked again, which now passes the gate in btnSimpan_Click. Example: with a
    ''' limit of 1,000,000, a Penarikan of 1,500,000 opens the form and one of 1,000,000 does not.
    ''' </summary>
    Private Sub Otorisasi()
        If CDbl(My.Settings.TBS_Otorisasi) = 0 Then
            Autorizhed = True
        Else
            If cboJenis.Text <> "Penarikan" Then
                Autorizhed = True
            Else
                Autorizhed = False
                If CDec(txtNominal.Text) > CDbl(My.Settings.TBS_Otorisasi) And cboJenis.Text = "Penarikan" Then
                    With Authorize
                        .Source = "TBS_Kolektif"
                        .Transaksi = "Penarikan Tabungan"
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
        End If

        If Autorizhed = True Then
            btnSimpan.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Saves in two passes. With Autorizhed False it hands over to Otorisasi and stops, and
    ''' Otorisasi clicks this button again once authorized. The authorized pass saves, logs,
    ''' optionally prints a receipt, sends a message for large enough amounts and resets the form
    ''' for the next entry.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As System.Object, e As System.EventArgs) Handles btnSimpan.Click
        ' Posted blocks changes to a closed transaction; UPDATE_Transaksi and Batal set it back to
        ' False.
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            Exit Sub
        End If
        '' Authorize ''
        If Autorizhed = False Then
            Otorisasi()
            Exit Sub
        End If

        SIMPAN()
        ' A failed update resets Autorizhed, so the next click goes through authorization again.
        If Update_Gagal Then
            Autorizhed = False
            Exit Sub
        End If

        Call LOG("Insert", "Transaksi Tabungan", txtNo_Trx.Text, txtNominal.Text, txtKeterangan.Text)

        Msg = MsgBox("Print Transaksi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If Msg = MsgBoxResult.Yes Then
            ' Terbilang gets a whole number; CLng rounds any fraction, so 1500.6 becomes 1501.
            Bilangan = Terbilang(CLng(CDec(txtNominal.Text))) + " Rupiah"

            GET_System()

            ' Closing and reloading gives GET_PARAMETER a freshly loaded report, which it needs in
            ' order to find the parameters by name.
            cryRpt.Close()
            cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi.rpt")
            GET_PARAMETER()
            CrDBLogin()

            CR.ReportSource = cryRpt
            cryRpt.PrintToPrinter(1, False, 1, 0)
        End If


        cmdNUM = txtPhone.Text
        Dim CMD As String

        ' The template F_TBS_Trx uses "#" for line breaks and named placeholders such as (NoRek)
        ' and (Saldo), each replaced with the saved values. The result goes to cmdSMS and the
        ' phone number to cmdNUM.
        CMD = F_TBS_Trx.Replace("#", vbCr)
        CMD = CMD.Replace("(Now)", Now & "")
        CMD = CMD.Replace("(NoRek)", txtNo_Rek.Text & "")
        CMD = CMD.Replace("(Nama)", txtNama.Text & "")
        CMD = CMD.Replace("(Nominal)", Format(CDec(txtNominal.Text), "###,##0") & "")
        CMD = CMD.Replace("(No_Trx)", txtNo_Trx.Text & "")
        CMD = CMD.Replace("(Jenis_Trx)", cboJenis.Text & "")
        CMD = CMD.Replace("(Saldo)", Format(CDec(txtSaldo.Text), "###,##0") & "")
        cmdSMS = CMD.Replace("(User_ID)", User_ID & "")

        ' Only amounts at or above TBS_SMS_Min send a message, to the customer's phone and
        ' TelegramID.
        If CDec(txtNominal.Text) >= My.Settings.TBS_SMS_Min Then
            SMS(cmdNUM, cmdSMS, TelegramID)
        End If

        ' CLEAR_Text runs before Status becomes New, so during an edit its date reset does not
        ' reserve a number through dtTanggal_ValueChanged.
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        If txtNamaKolektor.Text = "" Then
            txtKolektor.Select()
        Else
            txtNo_Rek.Select()
        End If
        Status = "New"
        Autorizhed = False
        ' After an edit the button still reads Update, so FIRST_LOAD reserves a new number and
        ' restores the Save label. CEK_Kolektor then reloads the entries and totals.
        If btnSimpan.Text = "Update" Then
            FIRST_LOAD()
        End If
        CEK_Kolektor()
    End Sub

    Private Sub btnBatal_Click(sender As System.Object, e As System.EventArgs) Handles btnBatal.Click
        Batal()
    End Sub
    ''' <summary>
    ''' Abandons the current entry. The row is deleted only for a new entry, because in edit mode
    ''' txtNo_Trx names a saved transaction. Afterwards the form is in new-entry mode with Save and
    ''' Cancel disabled.
    ''' </summary>
    Public Sub Batal()
        If Status = "New" Then
            DELETE_Transaksi()
        End If
        Status = "New"
        btnSimpan.Text = "Save"
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Posted = False
    End Sub

    ''' <summary>
    ''' Opens the customer list with From Transaksi Kolektif in Status_Form; it becomes an MDI child
    ''' unless Mode is Basic.
    ''' </summary>
    Private Sub btnCari_Click(sender As System.Object, e As System.EventArgs) Handles btnCari.Click
        With TBS_Nasabah_List
            .Status_Form = "From Transaksi Kolektif"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the per-account report form for this account; the account number is set before its
    ''' CEK_Nasabah runs.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport.Click
        With TBS_Transaksi_Per_Nasabah
            .txtNo_Rek.Text = txtNo_Rek.Text
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .CEK_Nasabah()
        End With
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Points Sumber at the receipt layout file that btnSimpan_Click prints with, then calls
    ''' Edit_layout.
    ''' </summary>
    Private Sub btnLayout_Click(sender As System.Object, e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath + "\Report\rptTBS_Transaksi.rpt"
        Edit_layout()
    End Sub

    ''' <summary>
    ''' Enter on an empty collector box opens the collector search; otherwise it checks the typed
    ''' code.
    ''' </summary>
    Private Sub txtKolektor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKolektor.Text = "" Then
                btnCariKolektor.PerformClick()
            Else
                CEK_Kolektor()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the collector search with Status Transaksi Kolektif and puts the cursor in its search
    ''' box.
    ''' </summary>
    Private Sub btnCariKolektor_Click(sender As System.Object, e As System.EventArgs) Handles btnCariKolektor.Click
        With Find_Kolektor
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Status = "Transaksi Kolektif"
            .Show()
            .Focus()
            .txtCari.Select()
        End With
    End Sub

    ''' <summary>
    ''' Loads a DG row for editing. Rows marked Auto_Dep in column 8, or with kode 2003, 4001 or
    ''' 2002 in column 3, are refused with a message. An open new entry's reserved row is deleted
    ''' first, because the loaded row takes its place. HITUNG_Saldo_Lalu must run before DG_to_TEXT,
    ''' and CEK_Rekening before CEK_Nasabah. With Status now Edit, CEK_Rekening leaves the
    ''' worked-out previous balance alone.
    ''' </summary>
    Private Sub DG_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If DG.CurrentRow Is Nothing Then Exit Sub
        If DG(8, DG.CurrentRow.Index).Value = "Auto_Dep" Then
            MsgBox("Ini Adalah Transaksi Bunga Deposito Otomatis. Untuk Melakukan Perubahan Terhadap Data Ini, Harus Dilakukan Pada Transaksi 'Daftar Penarikan Deposito Otomatis'", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If DG(3, DG.CurrentRow.Index).Value = "2003" Then
            MsgBox("Ini Adalah Transaksi Auto Debet. Untuk Melakukan Perubahan Terhadap Data Ini, Harus Dilakukan Pada Transaksi 'Penerimaan Angsuran Kredit Bulanan'", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If DG(3, DG.CurrentRow.Index).Value = "4001" Then
            MsgBox("Ini Adalah Transaksi Bunga Tabungan Otomatis. Perubahan Tidak Diizinkan.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If DG(3, DG.CurrentRow.Index).Value = "2002" Then
            MsgBox("Transaksi Penutupan tidak bisa diubah. Hapus dan input ulang untuk melakukan perubahan", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Status = "New" Then
            DELETE_Transaksi()
        End If
        HITUNG_Saldo_Lalu()
        DG_to_TEXT()
        Status = "Edit"
        btnSimpan.Text = "Update"
        CEK_Rekening()
        CEK_Nasabah()
    End Sub

    ''' <summary>
    ''' Delete removes the selected row after confirmation, and only while Editing is True. Rows
    ''' marked Auto_Dep or with kode 2003 are refused before that check.
    ''' </summary>
    Private Sub DG_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If DG.RowCount > 0 Then
            If e.KeyCode = Keys.Delete Then
                If DG(8, DG.CurrentRow.Index).Value = "Auto_Dep" Then
                    MsgBox("Ini Adalah Transaksi Bunga Deposito Otomatis. Untuk Melakukan Perubahan Terhadap Data Ini, Harus Dilakukan Pada Transaksi 'Daftar Penarikan Deposito Otomatis'", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If DG(3, DG.CurrentRow.Index).Value = "2003" Then
                    MsgBox("Ini Adalah Transaksi Auto Debet. Untuk Melakukan Perubahan Terhadap Data Ini, Harus Dilakukan Pada Transaksi 'Penerimaan Angsuran Kredit Bulanan' atau 'Penerimaan Simpanan Anggota'", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If Editing = True Then
                    Msg = MsgBox("Apakah Anda Yakin Akan Menghapus Transaksi Tabungan Nomor " & DG(0, DG.CurrentRow.Index).Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm")
                    If Msg = MsgBoxResult.Yes Then
                        DEL_TBS_Transaksi()
                        ' DG still holds the deleted row until Fill_DG reloads it, so its kode and
                        ' account can be read here. Deleting a row with kode 2002 sets that
                        ' account's Aktif back to 1.
                        If DG(3, DG.CurrentRow.Index).Value = "2002" Then
                            Dim CMD As New SqlCommand
                            With CMD
                                .Connection = CONN.Open
                                .CommandText = "UPDATE TBS_Nasabah SET Aktif=1 WHERE No_Rek=@No_Rek"
                                .Parameters.AddWithValue("@No_Rek", DG(1, DG.CurrentRow.Index).Value)
                                .ExecuteNonQuery()
                            End With

                        End If
                        MsgBox("Transaksi Terhapus.", MsgBoxStyle.Information)
                        ' Reloading refreshes both the entries and the day's totals.
                        Fill_DG()
                    End If
                Else
                    MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the per-collector report with this collector's code filled in before its CEK_Kolektor
    ''' runs.
    ''' </summary>
    Private Sub btnPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport2.Click
        With TBS_Transaksi_Per_Kolektor
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Source = "Transaksi Tabungan Kolektif"
            .Show()
            .Focus()
            .txtKolektor.Text = txtKolektor.Text
            .CEK_Kolektor()
        End With
    End Sub

    ''' <summary>
    ''' Switches the transfer fields to match the kind. Any kind other than Transfer clears and
    ''' locks the destination fields and unlocks the amount. Transfer unlocks the destination and
    ''' draws its number when a main number exists. It also keeps the amount locked and empty until
    ''' CEK_Rekening_Tf has shown a destination balance. Penutupan only shows a warning.
    ''' </summary>
    Private Sub cboJenis_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
        If cboJenis.Text <> "Transfer" Then
            txtNo_Rek_Tf.Text = ""
            txtSaldo_Lalu_Tf.Text = ""
            txtSaldo_Tf.Text = ""
            txtNo_Trx_Tf.Text = ""
            txtNominal.Enabled = True
            txtNo_Rek_Tf.Enabled = False
            btnCari_Tf.Enabled = False
        End If

        If cboJenis.Text = "Penutupan" Then
            MsgBox("Nominal Transaksi Penutupan akan Dijurnal Sebagai Pendapatan Administrasi." & vbCrLf & "Jika Rekening masih aktif, Lakukan Penarikan Terlebih Dahulu", MsgBoxStyle.Exclamation)
        ElseIf cboJenis.Text = "Transfer" Then
            txtNo_Rek_Tf.Enabled = True
            btnCari_Tf.Enabled = True
            ' GET_NUM_Tf parses txtNo_Trx, so it is skipped while that box is empty, as it is
            ' after CLEAR_Text.
            If txtNo_Trx.Text <> "" Then
                GET_NUM_Tf()
            End If

            If txtSaldo_Lalu_Tf.Text = "" Then
                txtNominal.Enabled = False
                txtNominal.Text = ""
            Else
                txtNominal.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer list with From Tf Kolektif in Status_Form, for picking the destination
    ''' account.
    ''' </summary>
    Private Sub btnCari_Tf_Click(sender As System.Object, e As System.EventArgs) Handles btnCari_Tf.Click
        With TBS_Nasabah_List
            .Status_Form = "From Tf Kolektif"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Same Enter and F5 handling as txtNo_Rek, including padding to eight characters when AutoNum
    ''' is on, but it only looks up the destination balance.
    ''' </summary>
    Private Sub txtNo_Rek_Tf_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek_Tf.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek_Tf.Text = "" Then
                btnCari_Tf.PerformClick()
            Else
                If My.Settings.AutoNum Then
                    txtNo_Rek_Tf.Text = txtNo_Rek_Tf.Text.PadLeft(8, "0")
                End If
                CEK_Rekening_Tf()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari_Tf.PerformClick()
        End If
    End Sub
End Class
