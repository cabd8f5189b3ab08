' Records one savings transaction (deposit, withdrawal, transfer, closing and the other types
' offered in the type list) for a single account, then optionally prints a receipt and sends a
' notification. In "New" mode a transaction number is reserved at once by inserting a row that
' holds only that number. Looking up an account fills the customer, balance, signature and
' pledged-balance fields. Typing an amount recomputes the new balance from the type's posting
' side. Saving goes through a withdrawal authorization check, then SIMPAN turns the reserved row
' into the full record, adds the transfer's credit row and changes the account's active flag if
' needed; closing or cancelling the form deletes an unused reserved row.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Public Class TBS_Transaksi
    ''' <summary>
    ''' Set to True once the amount passes the withdrawal authorization check; btnSimpan_Click calls
    ''' Otorisasi while this is False and saves only when it is True.
    ''' </summary>
    Public Autorizhed As Boolean
    ''' <summary>
    ''' "New" means a reserved number is waiting to be filled; any other value is treated as editing
    ''' an existing record.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Previous balance, parsed from txtSaldo_Lalu by HITUNG_Saldo and passed to the printed
    ''' receipt.
    ''' </summary>
    Dim Saldo_Lalu As Double
    Dim Nominal As Double
    ''' <summary>
    ''' Resulting balance computed in HITUNG_Saldo, also sent to the receipt as the "Saldo"
    ''' parameter.
    ''' </summary>
    Dim Saldo As Double
    ''' <summary>
    ''' Either "Debet" or "Kredit", read for the selected type; it decides whether the amount is
    ''' subtracted or added and which column of the record receives it.
    ''' </summary>
    Dim Normal_Post As String
    ''' <summary>
    ''' Balance pledged as collateral, loaded by CEK_Jaminan; withdrawals may not bring the balance
    ''' below it.
    ''' </summary>
    Dim Locked_Saldo As Double
    ''' <summary>
    ''' Minimum balance that must remain after a withdrawal, read with the account in CEK_Rekening.
    ''' </summary>
    Dim Pengendapan As Double
    ''' <summary>
    ''' True when the user chose to reactivate an inactive account; SIMPAN then sets the account
    ''' active again after saving.
    ''' </summary>
    Dim Reactivate As Boolean = False
    Dim TelegramID As String
    ''' <summary>
    ''' Set by UPDATE_Transaksi when its database write throws, so SIMPAN and btnSimpan_Click stop
    ''' before the follow-up steps, the log and the notification.
    ''' </summary>
    Dim Update_Gagal As Boolean = False

    ''' <summary>
    ''' Prepares the form: in "New" mode it binds the type list, reserves a transaction number,
    ''' prepares the transfer number and selects the first type; otherwise the global Editing flag
    ''' decides whether the fields stay editable. Both modes then reset authorization, hide the
    ''' signature panel, lock the transfer fields and bind the cash account list, defaulting to
    ''' MDI_Parent.Kas.
    ''' </summary>
    Public Sub FIRST_LOAD()
        If Status = "New" Then
            SELECT_Jenis()
            With cboJenis
                .DataSource = dsJenis.Tables("MDT_Jenis")
                .DisplayMember = "Jenis"
                .ValueMember = "Kode"
            End With
            ' The number must exist before INS_NUM inserts it and before GET_NUM_Tf derives the
            ' transfer number from it, so these calls keep this order.
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
            GET_NUM_Tf()
            ' Selecting an index raises SelectedIndexChanged, which resets the transfer fields for
            ' the chosen type.
            cboJenis.SelectedIndex = 0
            btnSimpan.Text = "Save"
        Else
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

        txtNo_Rek.Select()
        Autorizhed = False
        PanelFoto.Visible = False
        txtNo_Rek_Tf.Enabled = False
        btnCari_Tf.Enabled = False
        With cboAkun
            .DataSource = dtAkunKas
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With
    End Sub
    ''' <summary>
    ''' Builds the next transaction number as branch code, computer ID and today's yyMMdd, followed
    ''' by a five-digit counter. It reads the highest existing number with today's prefix; if none
    ''' exists the counter starts at 1, otherwise the characters after the first eight are converted
    ''' to Integer and incremented.
    ''' </summary>
    Public Sub GET_NUM()
        Dim sTmp As String
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' The LIKE pattern ends in "%" so only numbers that start with this branch, computer and
        ' day are counted.
        cmd.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim value As Object = cmd.ExecuteScalar
        Dim lLen As Integer
        If value Is DBNull.Value Then
            lLen = 1
            sTmp = CStr(1)
        Else
            lLen = value.Remove(0, 8)
            lLen = lLen + 1
            sTmp = lLen.ToString
        End If

        ' Left-pads the counter to five digits by its length: counter 7 gives "0000" & "7" =
        ' "00007", counter 123 gives "00" & "123" = "00123".
        Dim liLen As Integer = sTmp.Length
        Dim ledger As String
        If liLen = 1 Then
            ledger = "0000"
        ElseIf liLen = 2 Then
            ledger = "000"
        ElseIf liLen = 3 Then
            ledger = "00"
        ElseIf liLen = 4 Then
            ledger = "0"
        ElseIf liLen = 5 Then
            ledger = ""
        End If
        sTmp = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & ledger & lLen.ToString
        txtNo_Trx.Text = sTmp
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Reserves the number shown in txtNo_Trx by inserting a row that holds only No_Trx.
    ''' UPDATE_Transaksi later fills this row through WHERE No_Trx, and DELETE_Transaksi removes it
    ''' if the transaction is abandoned.
    ''' </summary>
    Public Sub INS_NUM()
        Dim cmd As New SqlCommand()
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into TBS_Transaksi (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Derives the transfer destination's number by adding one to the counter of txtNo_Trx, padded
    ''' the same way as in GET_NUM; for example a main counter of 00041 gives 00042. No row is
    ''' reserved for it, because UPDATE_Transaksi_tf inserts that row itself.
    ''' </summary>
    Public Sub GET_NUM_Tf()
        Dim sTmp As String
        Dim lLen As Integer
        lLen = txtNo_Trx.Text.Remove(0, 8)
        lLen = lLen + 1
        sTmp = lLen.ToString

        Dim liLen As Integer = sTmp.Length
        Dim ledger As String
        If liLen = 1 Then
            ledger = "0000"
        ElseIf liLen = 2 Then
            ledger = "000"
        ElseIf liLen = 3 Then
            ledger = "00"
        ElseIf liLen = 4 Then
            ledger = "0"
        ElseIf liLen = 5 Then
            ledger = ""
        End If
        sTmp = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & ledger & lLen.ToString
        txtNo_Trx_Tf.Text = sTmp
    End Sub
    ''' <summary>
    ''' Loads only the five transaction type codes listed in the query into dsJenis table
    ''' "MDT_Jenis", which FIRST_LOAD binds to cboJenis with Jenis shown and Kode as the value.
    ''' </summary>
    Public Sub SELECT_Jenis()
        Try
            cmdJenis = New SqlCommand
            With cmdJenis
                .Connection = CONN.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From TBS_Jenis_Trx WHERE Kode='1001' OR Kode='2001' OR Kode='2002' Or Kode='2004' OR Kode='4002'"
            End With
            daJenis = New SqlDataAdapter(cmdJenis)
            ' Clearing the dataset first stops a second load from adding duplicate rows to the
            ' type list.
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
    ''' Fills the customer detail fields from TBLNasabah using the No_ID that CEK_Rekening put into
    ''' txtNo_ID, so it must run after that lookup. Any read or conversion failure is swallowed and
    ''' only the connection is closed.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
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
                ' TelegramID is read on its own so that a missing column or a null value leaves it
                ' empty without aborting the other fields.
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
    ''' Looks up the account in TBS_Nasabah_Q by ordinal position: column 1 is the customer ID,
    ''' column 7 the balance and column 8 the active flag. For an inactive account the user chooses
    ''' whether saving will reactivate it; both branches then load the same fields and move focus to
    ''' the type list.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
                If Reader.GetBoolean(8) = False Then
                    Msg = MsgBox("Nasabah Nonaktif. Lanjutkan Transaksi dan Aktifkan Kembali Nasabah?" & vbCrLf & "Yes : Aktifkan" & vbCrLf & "No : Transaksi Tanpa Mengaktifkan", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If Msg = vbYes Then
                        Reactivate = True
                    Else
                        Reactivate = False
                    End If
                    txtNo_ID.Text = Reader.GetValue(1)
                    ' Only a new transaction takes the current balance as its previous balance; an
                    ' edited record keeps the one it already shows.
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
                ' When no account matches, the customer fields, balance and Pengendapan keep their
                ' earlier values.
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            CONN.Close()
        Catch
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the destination account's balance for a transfer and unlocks the amount field, which
    ''' cboJenis_SelectedIndexChanged keeps disabled until this balance is known. If the account is
    ''' missing the user is sent back to the account box; exceptions are ignored.
    ''' </summary>
    Public Sub CEK_Rekening_Tf()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek_Tf.Text)
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
                If Status = "New" Then
                    txtSaldo_Lalu_Tf.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                End If
                txtNominal.Enabled = True
                txtNominal.Select()
            Else
                MsgBox("Rekening tidak ditemukan. Masukkan kembali No Rekening Tujuan atau Klik Tombil Cari", MsgBoxStyle.Exclamation)
                txtNo_Rek_Tf.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets Locked_Saldo from the Saldo_Kredit of the first collateral row linked to this savings
    ''' account, or to 0 when there is none, so HITUNG_Saldo can cap withdrawals.
    ''' </summary>
    Public Sub CEK_Jaminan()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Jaminan WHERE No_Rek_Tab=@No_Rek_Tab"
            .Parameters.AddWithValue("@No_Rek_Tab", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
                Locked_Saldo = Reader("Saldo_Kredit")
            Else
                Locked_Saldo = 0
            End If
        Catch ex As Exception
            MsgBox((System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message), MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the account holder's signature image from the TTD column; the panel only becomes
    ''' visible when the bytes decode as an image, and any failure leaves the picture empty.
    ''' </summary>
    Public Sub CEK_TTD()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
                Try
                    Dim TampilGambar As Byte()
                    TampilGambar = CType(Reader.Item("TTD"), Byte())
                    Dim ms As New System.IO.MemoryStream(TampilGambar)
                    PicGambar.Image = System.Drawing.Image.FromStream(ms)
                    PanelFoto.Visible = True
                Catch ex As Exception
                    PicGambar.Image = Nothing
                End Try
            Else
                PicGambar.Image = Nothing
            End If
        Catch ex As Exception
            PicGambar.Image = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Reads the posting side of the selected type into Normal_Post. If no row matches, Normal_Post
    ''' keeps its previous value.
    ''' </summary>
    Public Sub Read_Normal_Post()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "Select (Normal_Post) From TBS_Jenis_Trx Where Kode=@Kode"
            ' Appending "" turns a null SelectedValue into an empty string, so the parameter
            ' always has a value.
            .Parameters.AddWithValue("@Kode", CStr(cboJenis.SelectedValue) & "")
        End With
        Try
            Reader = cmd1.ExecuteReader
            If Reader.Read = True Then
                Normal_Post = Reader.GetValue(0)
            End If
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the resulting balance whenever the amount changes. A debit subtracts the amount
    ''' and a credit adds it; a withdrawal that would go under the pledged balance or the minimum
    ''' balance is cut down. Any conversion error, for example an empty previous balance, is
    ''' swallowed and the fields stay as they were.
    ''' </summary>
    Public Sub HITUNG_Saldo()
        Try
            Read_Normal_Post()
            Saldo_Lalu = txtSaldo_Lalu.Text
            ' A closing always uses the entire previous balance as its amount, so a debit closing
            ' ends at a balance of 0 and skips both limits below.
            If cboJenis.Text = "Penutupan" Then
                txtNominal.Text = txtSaldo_Lalu.Text
            Else
                If txtNominal.Text = "" Then
                    txtNominal.Text = 0
                End If
            End If
            Nominal = txtNominal.Text
            If Normal_Post = "Debet" Then
                txtNominal.ForeColor = Color.Red
                Saldo = Saldo_Lalu - Nominal
                If cboJenis.Text <> "Penutupan" Then
                    ' Example: previous balance 500,000, withdrawal 200,000, pledged 400,000 gives
                    ' 300,000 < 400,000, so the amount becomes Max(500,000 - 400,000, 0) =
                    ' 100,000. Changing txtNominal raises TextChanged, which runs this method
                    ' again with the capped amount.
                    If Saldo < Locked_Saldo And Locked_Saldo > 0 Then
                        MsgBox("Penarikan melebihi saldo terkunci sebagai jaminan. Saldo terkecil yang terkunci adalah Rp. " & Format(CDec(Locked_Saldo), "###,##0") & ". Jumlah penarikan akan disesuaikan.")
                        txtNominal.Text = Format(CDec(Math.Max(Saldo_Lalu - Locked_Saldo, 0)), "###,##0")
                        txtNominal.SelectAll()
                    ElseIf Saldo < Pengendapan Then
                        MsgBox("Penarikan melebihi endapan terkecil yang diperbolehkan. Endapan terkecil adalah Rp. " & Format(CDec(Pengendapan), "###,##0") & ". Jumlah penarikan akan disesuaikan.")
                        txtNominal.Text = Format(CDec(Math.Max(Saldo_Lalu - Pengendapan, 0)), "###,##0")
                        txtNominal.SelectAll()
                    End If
                End If
            ElseIf Normal_Post = "Kredit" Then
                txtNominal.ForeColor = Color.Blue
                Saldo = Saldo_Lalu + Nominal
            End If
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            ' For a transfer the destination's new balance is its previous balance plus the same
            ' amount; if the destination balance isn't loaded yet, the error is ignored.
            If cboJenis.Text = "Transfer" Then
                Try
                    Dim Saldo_Lalu_Tf As Double
                    Saldo_Lalu_Tf = txtSaldo_Lalu_Tf.Text
                    Dim Saldo_Tf As Double
                    Saldo_Tf = Saldo_Lalu_Tf + Nominal
                    txtSaldo_Tf.Text = Format(CDec(Saldo_Tf), "###,##0")
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the reserved row with the full transaction. The amount goes into Debet or Kredit
    ''' according to Normal_Post and the other column gets 0. When Normal_Post is neither value, the
    ''' two parameters are never added, the statement fails, and the catch sets Update_Gagal.
    ''' </summary>
    Public Sub UPDATE_Transaksi()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Trx", cboJenis.SelectedValue)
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
            ' A transfer posts against MDI_Parent.Simpanan_Sukarela instead of the cash account
            ' chosen in cboAkun.
            If cboJenis.Text <> "Transfer" Then
                .Parameters.AddWithValue("@Kas_ID", cboAkun.SelectedValue)
            Else
                .Parameters.AddWithValue("@Kas_ID", MDI_Parent.Simpanan_Sukarela)
            End If
            .CommandText = "UPDATE TBS_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet,Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID,Kas_ID=@Kas_ID WHERE No_Trx=@No_Trx"
        End With
        Try
            cmd1.ExecuteNonQuery()
            ' A successful write clears the global Posted flag, which btnSimpan_Click checks
            ' before any save.
            Posted = False
        Catch ex As Exception
            MsgBox("ERROR Update Transaksi " & ex.Message, MsgBoxStyle.Critical)
            Update_Gagal = True
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the transfer's second row: a credit of the same amount to the destination account
    ''' under type 1003, sharing the journal ID of the main row. A failure here only shows a message
    ''' and doesn't set Update_Gagal, so SIMPAN carries on.
    ''' </summary>
    Public Sub UPDATE_Transaksi_tf()
        Dim cmd1 As New SqlCommand
        With cmd1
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
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            cmd1.ExecuteNonQuery()
            Posted = False
        Catch ex As Exception
            MsgBox("ERROR Update Transaksi Tujuan" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Marks the account inactive; used after a closing transaction.
    ''' </summary>
    Public Sub TUTUP_Tabungan()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "UPDATE TBS_Nasabah SET Aktif=0 WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Marks the account active again when the user chose reactivation in CEK_Rekening.
    ''' </summary>
    Public Sub REACTIVATE_Tabungan()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "UPDATE TBS_Nasabah SET Aktif=1 WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Runs the save steps in order: the main record first, and only if it succeeded the transfer
    ''' credit, the account closing and the reactivation. Update_Gagal is reset first so an earlier
    ''' failure can't block this attempt.
    ''' </summary>
    Public Sub SIMPAN()
        Update_Gagal = False
        UPDATE_Transaksi()
        If Update_Gagal = True Then Exit Sub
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
    ''' Resets the entry fields for the next transaction. Setting the type index and the amount
    ''' raises their change events, so the transfer fields reset and the balance is recomputed.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        ' The date is blanked before being set to today, and setting Value raises ValueChanged.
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
    ''' Removes the row with the number in txtNo_Trx; the form uses it to drop an unused reserved
    ''' row.
    ''' </summary>
    Public Sub DELETE_Transaksi()
        Dim cmd1 As New SqlCommand
        With cmd1
            .Connection = CONN.Open
            .CommandText = "DELETE From TBS_Transaksi Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With
        Try
            cmd1.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Locks the date, account, type and amount, the fields that change what is posted.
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
    ''' A new transaction always gets the literal text "Auto" as its journal ID, which is saved with
    ''' it.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub
    ''' <summary>
    ''' Passes company details, the transaction fields and the amount in words to the receipt's
    ''' named parameters. Each block replaces the parameter's values with one discrete value.
    ''' Saldo_Lalu and Saldo come from the last HITUNG_Saldo run, and Bilangan must be set before
    ''' this is called.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()

        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("UserName")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Username
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Trx.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Jenis")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = cboJenis.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Saldo_Lalu")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Saldo_Lalu
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNominal.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Saldo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Saldo
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Keterangan is set inside a Try so a report layout without that parameter can still
        ' print.
        Try
            crParameterFieldLocation = crParameterFieldDefinitions("Keterangan")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = txtKeterangan.Text
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads company name, address and phone for the receipt; if several rows exist the last one
    ''' read wins, and on any error all three become "-".
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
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
    ''' Enter with an empty account box opens the search form, while F5 always does. Otherwise the
    ''' account is looked up and its customer, signature and pledged balance are loaded.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                ' With AutoNum on, short account numbers are zero-padded to eight characters:
                ' "123" becomes "00000123".
                If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                ' CEK_Rekening must run first because it fills txtNo_ID, which CEK_Nasabah reads.
                CEK_Rekening()
                CEK_Nasabah()
                CEK_TTD()
                CEK_Jaminan()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Closing the form while still in "New" mode deletes the row reserved for the unsaved number.
    ''' </summary>
    Private Sub TBS_Transaksi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Status = "New" Then
            DELETE_Transaksi()
        End If
    End Sub
    Private Sub TBS_Transaksi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        FIRST_LOAD()
    End Sub
    ''' <summary>
    ''' Enter moves to the destination account for a transfer, otherwise to the amount, which is set
    ''' to 0 first if empty.
    ''' </summary>
    Private Sub cboJenis_KeyDown(sender As Object, e As KeyEventArgs) Handles cboJenis.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cboJenis.Text = "Transfer" Then
                txtNo_Rek_Tf.Select()
            Else
                If txtNominal.Text = "" Then
                    txtNominal.Text = 0
                End If
                txtNominal.Select()
            End If
        End If
    End Sub
    Private Sub dtTanggal_KeyDown(sender As Object, e As KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub
    ''' <summary>
    ''' In "New" mode a date change drops the reserved row and reserves a fresh number for both the
    ''' main and the transfer transaction.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(sender As Object, e As EventArgs) Handles dtTanggal.ValueChanged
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
    ''' Enter accepts the amount only when it is numeric and not zero, except for a closing, whose
    ''' amount HITUNG_Saldo sets to the full balance; it then recomputes, formats the amount with
    ''' thousand separators and moves on.
    ''' </summary>
    Private Sub txtNominal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
            ElseIf (Not IsNumeric(txtNominal.Text) OrElse txtNominal.Text = 0) And cboJenis.Text <> "Penutupan" Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
            Else
                HITUNG_Saldo()
                txtNominal.Text = Format(CDec(txtNominal.Text), "###,##0")
                txtKeterangan.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets through only digits, ".", "-" and Backspace (character code 8); any other key is
    ''' swallowed by setting KeyChar to Nothing.
    ''' </summary>
    Private Sub txtNominal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNominal.KeyPress
        If InStr("0123456789.-", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Every edit, typed or set by code, recomputes the balance.
    ''' </summary>
    Private Sub txtNominal_TextChanged(sender As Object, e As EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub
    ''' <summary>
    ''' Enter fills in a default description when it is blank: for a transfer it names the
    ''' destination account, otherwise the type and the customer's name. For a transfer the
    ''' destination row always gets a "from" description, and then saving is enabled.
    ''' </summary>
    Private Sub txtKeterangan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKeterangan.Text = "" Then
                If cboJenis.Text = "Transfer" Then
                    txtKeterangan.Text = cboJenis.Text & " Ke " & txtNo_Rek_Tf.Text & ""
                Else
                    txtKeterangan.Text = cboJenis.Text & " Tabungan AN. " & txtNama.Text & ""
                End If
            End If
            If cboJenis.Text = "Transfer" Then
                txtKeterangan_Tf.Text = cboJenis.Text & " Dari " & txtNo_Rek.Text & ""
            End If
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Decides whether the amount needs authorization. A threshold of 0 or any type other than
    ''' "Penarikan" passes; a withdrawal above the threshold opens the Authorize form and leaves
    ''' Autorizhed False. Example: threshold 5,000,000 with a withdrawal of 7,500,000 opens
    ''' Authorize, while 3,000,000 saves straight away.
    ''' </summary>
    Private Sub Otorisasi()
        If CDbl(My.Settings.TBS_Otorisasi) = 0 Then
            Autorizhed = True
        ElseIf cboJenis.Text <> "Penarikan" Then
            Autorizhed = True
        Else
            Autorizhed = False
            If Convert.ToDouble(Convert.ToDecimal(txtNominal.Text)) > CDbl(My.Settings.TBS_Otorisasi) And cboJenis.Text = "Penarikan" Then
                With Authorize
                    .Source = "TBS"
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
        If Autorizhed = True Then
            ' Clicking Save again re-enters btnSimpan_Click, which now takes the save branch
            ' because Autorizhed is True.
            btnSimpan.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' A save is refused when the global Posted flag is set. Otherwise the first click runs
    ''' Otorisasi; once authorized it saves, logs, optionally prints, sends a notification and
    ''' resets the form. A failed main write resets authorization so the next click checks again.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            If Autorizhed = False Then
                Otorisasi()
            Else
                SIMPAN()
                If Update_Gagal = True Then
                    Autorizhed = False
                    Exit Sub
                End If
                LOG("Insert", "Transaksi Tabungan", txtNo_Trx.Text, txtNominal.Text, txtKeterangan.Text)
                Msg = (MsgBox("Print Transaksi?", MsgBoxStyle.Question + vbYesNo + MsgBoxStyle.DefaultButton2))
                ' 6 is the Yes result of a message box.
                If Msg = 6 Then
                    ' The amount is converted to Long and written in words into Bilangan, which
                    ' GET_PARAMETER passes to the receipt.
                    Bilangan = Fungsi.Terbilang(CLng(Convert.ToDecimal(Convert.ToDecimal(txtNominal.Text)))) & " Rupiah"
                    GET_System()
                    ' The receipt file is closed and loaded again before its parameters are set,
                    ' then one copy is printed.
                    cryRpt.Close()
                    cryRpt.Load(Application.StartupPath & "\Report\rptTBS_Transaksi.rpt")
                    GET_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                End If

                cmdNUM = txtPhone.Text
                ' Builds the message from the F_TBS_Trx template: each "#" becomes a carriage
                ' return and each bracketed placeholder is replaced with the transaction's values.
                cmdSMS = F_TBS_Trx.Replace("#", vbCr)
                cmdSMS = cmdSMS.Replace("(Now)", Now & "")
                cmdSMS = cmdSMS.Replace("(NoRek)", txtNo_Rek.Text & "")
                cmdSMS = cmdSMS.Replace("(Nama)", txtNama.Text & "")
                cmdSMS = cmdSMS.Replace("(Nominal)", Format(CDec(txtNominal.Text), "###,##0") & "")
                cmdSMS = cmdSMS.Replace("(No_Trx)", txtNo_Trx.Text & "")
                cmdSMS = cmdSMS.Replace("(Jenis_Trx)", cboJenis.Text & "")
                cmdSMS = cmdSMS.Replace("(Saldo)", Format(CDec(txtSaldo.Text), "###,##0") & "")
                cmdSMS = cmdSMS.Replace("(User_ID)", User_ID & "")
                ' The message is sent only when the amount reaches the TBS_SMS_Min setting.
                If Convert.ToDecimal(txtNominal.Text) >= My.Settings.TBS_SMS_Min Then
                    SMS(cmdNUM, cmdSMS, TelegramID)
                End If
                CLEAR_Text()
                btnSimpan.Enabled = False
                btnBatal.Enabled = False
                txtNo_Rek.Select()
                Status = "New"
                Autorizhed = False
                ' After editing an existing record (button text "Update"), the form is set up
                ' again so a new number is reserved.
                If btnSimpan.Text = "Update" Then FIRST_LOAD()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancel deletes the reserved row if still in "New" mode, then puts the form back into an
    ''' empty "New" state and clears Posted.
    ''' </summary>
    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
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
    ''' Opens the customer search with Status_Form "From Transaksi"; in "Basic" mode it isn't made
    ''' an MDI child.
    ''' </summary>
    Private Sub btnCari_Click(sender As Object, e As EventArgs) Handles btnCari.Click
        With TBS_Nasabah_List
            .Status_Form = "From Transaksi"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Opens the per-customer transaction report for the current account and loads that customer
    ''' there.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        With TBS_Transaksi_Per_Nasabah
            .txtNo_Rek.Text = txtNo_Rek.Text
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .CEK_Nasabah()
        End With
    End Sub
    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Points Sumber at the receipt layout so Edit_layout opens that file.
    ''' </summary>
    Private Sub btnLayout_Click(sender As Object, e As EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptTBS_Transaksi.rpt"
        Edit_layout()
    End Sub
    ''' <summary>
    ''' Leaving Transfer clears and locks the destination fields. Choosing Transfer unlocks them and
    ''' keeps the amount disabled and empty until a destination balance has been loaded.
    ''' </summary>
    Private Sub cboJenis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJenis.SelectedIndexChanged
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
            If txtSaldo_Lalu_Tf.Text = "" Then
                txtNominal.Enabled = False
                txtNominal.Text = ""
            Else
                txtNominal.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same search form as btnCari, tagged "From Tf" to pick the destination account.
    ''' </summary>
    Private Sub btnCari_Tf_Click(sender As Object, e As EventArgs) Handles btnCari_Tf.Click
        With TBS_Nasabah_List
            .Status_Form = "From Tf"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Same Enter, F5 and zero-padding handling as the main account box, but only the destination's
    ''' balance is looked up.
    ''' </summary>
    Private Sub txtNo_Rek_Tf_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Rek_Tf.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek_Tf.Text = "" Then
                btnCari_Tf.PerformClick()
            Else
                If My.Settings.AutoNum = True Then txtNo_Rek_Tf.Text = txtNo_Rek_Tf.Text.PadLeft(8, "0"c)
                CEK_Rekening_Tf()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari_Tf.PerformClick()
        End If
    End Sub
End Class
