''' <summary>
''' Runs the entry form for one KRK transaction on an account. It reserves transaction numbers,
''' loads the account and its customer, works out interest and the new balance, then saves, prints
''' and sends a notice. For a new entry, FIRST_LOAD inserts two placeholder rows in KRK_Transaksi:
''' one for the main entry and one for interest. Later UPDATE statements fill these rows by No_Trx,
''' and cancelling or closing the form deletes them. Entering an account runs CEK_Rekening, which
''' chains the history load, customer lookup, balance-transfer check and GET_Bunga. HITUNG_Saldo
''' recomputes the balance on every amount, kind or interest change, and btnSimpan_Click goes
''' through Otorisasi before SIMPAN writes the rows.
''' </summary>
Public Class KRK_Transaksi
    ''' <summary>
    ''' FIRST_LOAD resets this to False. btnSimpan_Click goes through Otorisasi while it is False
    ''' and saves only once it is True.
    ''' </summary>
    Public Autorizhed As Boolean
    ''' <summary>
    ''' "New" means two placeholder rows were reserved for this entry and must be deleted on cancel
    ''' or close. Any other value sends FIRST_LOAD to the Editing check instead.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Previous balance, read from txtSaldo_Lalu. GET_PARAMETER also sends this field, not the text
    ''' box, to the printed receipt.
    ''' </summary>
    Dim Saldo_Lalu As Double
    Dim Nominal As Double
    Dim Saldo As Double
    ''' <summary>
    ''' Holds "Debet" or "Kredit" as read from KRK_Jenis_Trx for the selected kind. It decides
    ''' whether the amount raises or lowers the balance and which column UPDATE_Transaksi writes. If
    ''' no row matches, the previous value stays.
    ''' </summary>
    Dim Normal_Post As String
    Dim P_Penalti As Double
    Dim Penalti As Single = 0
    Dim TotalBunga As Double = 0
    Dim AdaTransaksi As Boolean
    Dim Adapemindahan As Boolean
    ''' <summary>
    ''' Days in the current month, fixed when the form is created. For a 30-day month, the 1st to
    ''' the 30th is 29 days, plus 1 gives 30. GET_Bunga divides both rates by it to get per-day
    ''' rates.
    ''' </summary>
    Dim Total_Hari As Integer = DateDiff(DateInterval.Day, GetFirstDayOfMonth(GetLastDayOfMonth(Date.Today.Date)), GetLastDayOfMonth(Date.Today.Date), vbSunday, vbFirstJan1) + 1
    ''' <summary>
    ''' "BR" for a positive interest total and "BG" for a negative one. A zero total leaves the
    ''' previous value in place.
    ''' </summary>
    Dim SBunga As String
    Dim Bunga As Double
    ''' <summary>
    ''' Number of the second reserved row, which holds the interest entry when one is saved.
    ''' </summary>
    Dim No_Trx_B As String
    Dim Jumlah_Hari As Integer
    ''' <summary>
    ''' Interest sums built by GET_Bunga. Jumlah collects non-negative balances at the txtBungaRC
    ''' rate, and Jumlah_Giro collects negative balances at the txtBunga_Giro rate.
    ''' </summary>
    Dim Jumlah As Double
    Dim Jumlah_Giro As Double
    Dim JID As String
    Dim Saldo_Bunga As Double
    Dim Tgl_Trx As Date
    Dim Suku_Bunga As Decimal
    Dim Bunga_Giro As Decimal
    ''' <summary>
    ''' Set by UPDATE_Transaksi. When True, it stops SIMPAN and btnSimpan_Click before deactivation,
    ''' printing, the notice and the reset.
    ''' </summary>
    Dim Gagal_Simpan As Boolean

    Private cmdKRK_Transaksi_ As SqlClient.SqlCommand
    Private daKRK_Transaksi_ As SqlClient.SqlDataAdapter
    Private drKRK_Transaksi_ As SqlClient.SqlDataReader
    ''' <summary>
    ''' Holds the table "MDT_KRK_Transaksi_" that DG is bound to. It is cleared before every refill
    ''' so rows are not appended twice.
    ''' </summary>
    Private dsKRK_Transaksi_ As New DataSet
    Private dtKRK_Transaksi_ As New DataTable
    Private dvKRK_Transaksi_ As DataView

    Private cmdKRK_Jenis_Trx As SqlClient.SqlCommand
    Private daKRK_Jenis_Trx As SqlClient.SqlDataAdapter
    Private drKRK_Jenis_Trx As SqlClient.SqlDataReader
    Private dsKRK_Jenis_Trx As New DataSet
    Private dtKRK_Jenis_Trx As New DataTable
    Private dvKRK_Jenis_Trx As DataView

    ''' <summary>
    ''' Filled by CEK_Nasabah and passed to SMS together with the phone number. It is empty when the
    ''' column can't be read.
    ''' </summary>
    Private TelegramID As String

    ''' <summary>
    ''' For a new entry the order matters. GET_NUM_B runs after INS_NUM has stored the main number,
    ''' so its MAX query sees that number and the interest row gets the next one (e.g. main ...0008,
    ''' interest ...0009). The kind list is bound before SelectedIndex is set to 0, which needs the
    ''' list to have rows.
    ''' </summary>
    Sub FIRST_LOAD()
        If Status = "New" Then
            SELECT_KRK_Jenis_Trx()
            With cboJenisTrx
                .DataSource = dsKRK_Jenis_Trx.Tables("MDT_KRK_Jenis_Trx")
                .DisplayMember = "Jenis"
                .ValueMember = "Kode"
            End With
            GET_NUM()
            GET_NUM_JURNAL()
            INS_NUM()          'Insert No Transaksi
            GET_NUM_B()
            INS_NUM_B()        'Insert No Transaksi
            cboJenisTrx.SelectedIndex = 0
            btnSimpan.Text = "Save"
        Else
            ' For an existing entry, Editing decides whether the four entry controls are unlocked,
            ' or locked after a message.
            If Editing = True Then
                Enable_Content()
            Else
                MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
                Disable_Content()
            End If
        End If
        ' Cleared on every load so each new save passes through Otorisasi again.
        Autorizhed = False
        txtNo_Rek.Select()
    End Sub

    ''' <summary>
    ''' Builds the next number for today as KodeCabang &amp; IDKomputer &amp; yyMMdd followed by a
    ''' four-digit counter. The counter continues from the largest number already stored with that
    ''' prefix.
    ''' </summary>
    Sub GET_NUM()
        Dim MaxID As Object
        Dim IntID As Integer
        Dim ZID As String
        Dim AddZero As String
        Dim LenZero As Integer
        Dim CMD As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM KRK_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open())
        CMD.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang _
                                       & My.Settings.IDKomputer _
                                       & Format(Today, "yyMMdd") & "%")

        MaxID = CMD.ExecuteScalar

        ' If there is no number yet for today's prefix, the counter starts at 1, giving suffix
        ' 0001.
        If MaxID Is DBNull.Value Then
            IntID = 1
            ZID = CType(1, String)
        Else
            ' Drops the first eight characters of the largest number and converts the rest to an
            ' integer. For a remaining "0042" this gives 42, which then becomes 43.
            IntID = MaxID.Remove(0, 8)
            IntID = IntID + 1
            ZID = IntID.ToString
        End If

        ' Pads the counter to four digits: 43 has length 2, so AddZero is "00" and the suffix is
        ' "0043". A five-digit counter matches no branch, so AddZero stays Nothing and adds
        ' nothing.
        LenZero = ZID.Length
        If LenZero = 1 Then
            AddZero = "000"
        ElseIf LenZero = 2 Then
            AddZero = "00"
        ElseIf LenZero = 3 Then
            AddZero = "0"
        ElseIf LenZero = 4 Then
            AddZero = ""
        End If

        ZID = (My.Settings.KodeCabang) & My.Settings.IDKomputer _
            & Format(System.DateTime.Today, "yyMMdd") & AddZero & IntID.ToString

        ' This only shows the number; INS_NUM is what reserves it in the table.
        txtNo_Trx.Text = ZID
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reserves the shown number by inserting a row with only No_Trx and the default Kas_ID.
    ''' UPDATE_Transaksi later fills the rest of this row by the same number. An insert error is
    ''' only shown, and the form carries on.
    ''' </summary>
    Sub INS_NUM()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into KRK_Transaksi (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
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
    ''' Uses the same numbering as GET_NUM but keeps the result in No_Trx_B rather than a text box.
    ''' Its MAX query already counts the main row that INS_NUM inserted.
    ''' </summary>
    Sub GET_NUM_B()
        Dim MaxID As Object
        Dim IntID As Integer
        Dim ZID As String
        Dim AddZero As String
        Dim LenZero As Integer
        Dim CMD As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM KRK_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open())
        CMD.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang _
                                       & My.Settings.IDKomputer _
                                       & Format(Today, "yyMMdd") & "%")

        MaxID = CMD.ExecuteScalar

        If MaxID Is DBNull.Value Then
            IntID = 1
            ZID = CType(1, String)
        Else
            IntID = MaxID.Remove(0, 8)
            IntID = IntID + 1
            ZID = IntID.ToString
        End If

        LenZero = ZID.Length
        If LenZero = 1 Then
            AddZero = "000"
        ElseIf LenZero = 2 Then
            AddZero = "00"
        ElseIf LenZero = 3 Then
            AddZero = "0"
        ElseIf LenZero = 4 Then
            AddZero = ""
        End If

        ZID = (My.Settings.KodeCabang) & My.Settings.IDKomputer _
            & Format(System.DateTime.Today, "yyMMdd") & AddZero & IntID.ToString

        No_Trx_B = ZID
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reserves No_Trx_B as a second placeholder row. SIMPAN later either fills it with the
    ''' interest entry or deletes it.
    ''' </summary>
    Sub INS_NUM_B()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into KRK_Transaksi (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", No_Trx_B)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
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
    ''' Loads only the kinds with codes 1001, 2001 and 2002 into "MDT_KRK_Jenis_Trx". FIRST_LOAD
    ''' binds this table to cboJenisTrx, with Kode as the value.
    ''' </summary>
    Sub SELECT_KRK_Jenis_Trx()
        Try
            cmdKRK_Jenis_Trx = New SqlClient.SqlCommand

            cmdKRK_Jenis_Trx.Connection = CONN.Open()
            cmdKRK_Jenis_Trx.CommandType = CommandType.Text
            cmdKRK_Jenis_Trx.CommandText = "Select * From KRK_Jenis_Trx WHERE Kode='1001' OR Kode='2001' OR Kode='2002'"

            daKRK_Jenis_Trx = New SqlClient.SqlDataAdapter(cmdKRK_Jenis_Trx)

            ' Clearing first keeps a repeated FIRST_LOAD from adding the same kinds again.
            dsKRK_Jenis_Trx.Clear()
            daKRK_Jenis_Trx.Fill(dsKRK_Jenis_Trx, "MDT_KRK_Jenis_Trx")

            CONN.Close()

            dtKRK_Jenis_Trx = dsKRK_Jenis_Trx.Tables("MDT_KRK_Jenis_Trx")
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the customer boxes from TBLNasabah by txtNo_ID, which CEK_Rekening sets just before
    ''' calling this. If no row matches, the boxes keep their current values.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            Try
                Reader = CMD.ExecuteReader
                ' The outer Catch shows the error and closes the connection; an error part-way
                ' through leaves the boxes filled up to that field.
                If Reader.Read Then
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
                    ' A separate Try, so a failure reading TelegramID (for instance a null value)
                    ' leaves it empty instead of ending the lookup.
                    Try
                        TelegramID = Reader.Item("TelegramID")
                    Catch ex As Exception
                        TelegramID = ""
                    End Try
                End If
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Looks the account up in KRK_Nasabah_Q. Only an active account fills the form and starts the
    ''' chained loads; an unknown or inactive one shows a message and returns.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmdRek = New SqlClient.SqlCommand
        With cmdRek
            .Connection = CONN.Open
            .CommandText = "Select * From KRK_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = cmdRek.ExecuteReader
                If Reader.Read = True Then

                    If Reader.Item("Aktif") = True Then

                        txtNo_ID.Text = Reader.Item("No_ID")
                        txtBungaRC.Text = Format(CType(Reader.Item("Suku_Bunga"), Decimal), "###,##0.#0")
                        txtBunga_Giro.Text = Format(CType(Reader.Item("Bunga_Giro"), Decimal), "###,##0.#0")
                        dtTanggalBuka.Value = Reader.Item("Tgl_Buka")
                        txtJW.Text = Reader.Item("JW")
                        dtJT.Value = Reader.Item("JT")
                        txtLimit.Text = Format(CType(Reader.Item("Limit"), Decimal), "###,##0")
                        txtJaminan.Text = Reader.Item("Jaminan")
                        txtNo_PK.Text = Reader.Item("No_PK")
                        chkAktif.Checked = Reader.Item("Aktif")
                        ' The previous balance is taken from the account only for a new entry.
                        ' When editing, txtSaldo_Lalu keeps the value already on the form.
                        If Status = "New" Then
                            txtSaldo_Lalu.Text = Format(CType(Reader.Item("Saldo"), Decimal), "###,##0")
                        End If
                        cboJenisTrx.Enabled = True
                        cboJenisTrx.Focus()
                        ' The history grid is loaded and formatted first, then the customer, then
                        ' the transfer check, and last the interest, which reads the two rates set
                        ' above. If the transfer check is answered No, btnBatal clears the form
                        ' before GET_Bunga runs.
                        SELECT_KRK_Transaksi()
                        DG_KRK_Transaksi()
                        FORMAT_DG()
                        CEK_Nasabah()
                        CEK_Pemindahan_Saldo()
                        GET_Bunga()
                    Else
                        MsgBox("Nasabah Nonaktif. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                        Reader.Close()
                        CONN.Close()
                        Exit Sub
                    End If

                Else
                    MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                    Reader.Close()
                    CONN.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Error On CEK_Rekening " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
                Exit Sub
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Looks up Normal_Post for the selected kind. An empty SelectedValue is sent as an empty
    ''' string rather than Nothing.
    ''' </summary>
    Sub Read_Normal_Post()
        Dim CMD = New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select (Normal_Post) From KRK_Jenis_Trx Where Kode=@Kode"
            .Parameters.AddWithValue("@Kode", If(cboJenisTrx.SelectedValue, ""))
        End With
        Try
            Reader = CMD.ExecuteReader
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
    ''' Recomputes the new balance from the previous balance, the interest (only when
    ''' chkKRK_Bunga_Trx is ticked) and the amount. It runs on each amount, kind and interest
    ''' change, and re-reads Normal_Post from the database every time.
    ''' </summary>
    Sub HITUNG_Saldo()
        Read_Normal_Post()
        Saldo_Lalu = txtSaldo_Lalu.Text
        ' For "Penutupan" an empty amount stays empty so the caller can fill in the full balance.
        ' Other kinds turn it into 0, which raises TextChanged and runs this method again.
        If cboJenisTrx.Text <> "Penutupan" Then
            If txtNominal.Text = "" Then
                txtNominal.Text = 0
            End If
        End If

        If txtNominal.Text <> "" Then
            Nominal = CType(txtNominal.Text, Double)
        Else
            Nominal = 0
        End If

        Dim HitungBunga As Double

        If chkKRK_Bunga_Trx.Checked = True Then
            HitungBunga = txtBunga.Text
        Else
            HitungBunga = 0
        End If

        ' Debet adds to the balance and is capped at txtLimit. Previous 9,000,000, interest 50,000
        ' and amount 2,000,000 give 11,050,000, over a limit of 10,000,000. The amount then
        ' becomes 10,000,000 - 50,000 - 9,000,000 = 950,000 and the balance equals the limit.
        If Normal_Post = "Debet" Then
            txtNominal.ForeColor = Color.Red
            Saldo = Saldo_Lalu + HitungBunga + Nominal
            If Saldo > CType(txtLimit.Text, Decimal) Then
                MsgBox("Saldo Sudah Mencapai Limit. Transaksi Tidak Dapat Dilanjutkan.", MsgBoxStyle.Critical)
                Nominal = CType(txtLimit.Text, Decimal) - HitungBunga - Saldo_Lalu
                ' Writing the reduced amount raises TextChanged and re-enters this method. The new
                ' sum equals the limit exactly, so the warning is not shown again.
                txtNominal.Text = Nominal
                Saldo = CType(txtLimit.Text, Decimal)
                txtSaldo.Text = Format(CType(Saldo, Decimal), "###,##0")
            End If
        ElseIf Normal_Post = "Kredit" Then
            txtNominal.ForeColor = Color.Blue
            Saldo = Saldo_Lalu + HitungBunga - Nominal
        End If

        ' When Normal_Post is neither value, Saldo keeps its last computed value.
        txtSaldo.Text = Format(CType(Saldo, Decimal), "###,##0")
    End Sub

    ''' <summary>
    ''' Fills the reserved main row, matched by No_Trx, with this entry. The amount goes to Debet or
    ''' Kredit according to Normal_Post, with 0 in the other column.
    ''' </summary>
    Sub UPDATE_Transaksi()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Kode_Trx", cboJenisTrx.SelectedValue)
            If Normal_Post = "Debet" Then
                .Parameters.AddWithValue("@Debet", CType(txtNominal.Text, Decimal))
                .Parameters.AddWithValue("@Kredit", 0)
            ElseIf Normal_Post = "Kredit" Then
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", CType(txtNominal.Text, Decimal))
            End If
            .Parameters.AddWithValue("@Saldo", CType(txtSaldo.Text, Decimal))
            .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            ' Time as HHmmssfff. Together with Tgl_Trx it orders rows within a day in
            ' SELECT_KRK_Transaksi and GET_Bunga.
            .Parameters.AddWithValue("@Jam", Format(Now, "HHmmssfff"))
            .CommandText = "UPDATE KRK_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet," _
                & "Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID,Jam=@Jam WHERE No_Trx=@No_Trx"
        End With

        ' Reset before each attempt so an earlier failure doesn't block this save.
        Gagal_Simpan = False
        Try
            CMD.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
            Gagal_Simpan = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes the interest into the second reserved row. BR posts txtBunga to Debet, while BG posts
    ''' its negation to Kredit, so a total of -3,000 is stored as Kredit 3,000.
    ''' </summary>
    Sub UPDATE_Transaksi_Bunga()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", No_Trx_B)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
            If SBunga = "BR" Then
                .Parameters.AddWithValue("@Kode_Trx", "4001")
                .Parameters.AddWithValue("@Debet", CType(txtBunga.Text, Decimal))
                .Parameters.AddWithValue("@Kredit", 0)
                .Parameters.AddWithValue("@Keterangan", "Bunga RC")
            ElseIf SBunga = "BG" Then
                .Parameters.AddWithValue("@Kode_Trx", "5001")
                .Parameters.AddWithValue("@Debet", 0)
                .Parameters.AddWithValue("@Kredit", CType(txtBunga.Text, Decimal) * -1)
                .Parameters.AddWithValue("@Keterangan", "Bunga Giro")
            End If
            ' The interest row's balance is the previous balance plus interest. For example,
            ' 1,000,000 and 12,000 give 1,012,000, and 1,000,000 and -3,000 give 997,000.
            .Parameters.AddWithValue("@Saldo", CType(txtSaldo_Lalu.Text, Decimal) + CType(txtBunga.Text, Decimal))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Jam", Format(Now, "HHmmssfff"))
            .CommandText = "UPDATE KRK_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet," _
                & "Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID,Jam=@Jam WHERE No_Trx=@No_Trx"
        End With

        Try
            CMD.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the interest row first, then the main row. For "Penutupan" it marks the account
    ''' inactive, but only after the main update succeeded.
    ''' </summary>
    Sub SIMPAN()

        ' Interest is kept only when it is non-zero and ticked. Otherwise the reserved interest
        ' row is removed, so no placeholder stays behind.
        If CType(txtBunga.Text, Decimal) <> 0 And chkKRK_Bunga_Trx.Checked = True Then
            UPDATE_Transaksi_Bunga()
            ' The short pause gives the main row a later Jam than the interest row, so ordering by
            ' Tgl_Trx, Jam puts the interest row first.
            System.Threading.Thread.Sleep(50)
        Else
            DELETE_Transaksi_Bunga()
        End If

        UPDATE_Transaksi()
        If Gagal_Simpan Then Exit Sub

        If cboJenisTrx.Text = "Penutupan" Then
            Dim cmd As New SqlClient.SqlCommand
            With cmd
                .Connection = CONN.Open
                ' Setting Aktif to 0 makes CEK_Rekening refuse this account afterwards.
                .CommandText = "UPDATE KRK_Nasabah SET Aktif=0 WHERE No_Rek=@No_Rek"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            End With

            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("ERROR ON SET INACTIVE " & ex.Message, MsgBoxStyle.Critical)
            End Try
            CONN.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resets every entry and customer box. txtSaldo_Lalu is zeroed before txtNominal, whose
    ''' TextChanged runs HITUNG_Saldo on the new base.
    ''' </summary>
    Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        dtTanggal.Value = Date.Today.Date
        txtNo_Rek.Text = ""
        txtSaldo_Lalu.Text = 0
        cboJenisTrx.SelectedIndex = 0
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
        txtBungaRC.Text = ""
        txtBunga_Giro.Text = ""
        dtTanggalBuka.Value = Date.Today.Date
        txtJW.Text = ""
        dtJT.Value = Date.Today.Date
        txtLimit.Text = 0
        txtJaminan.Text = 0
        txtNo_PK.Text = ""
        chkAktif.Checked = True
        txtBunga.Text = 0

    End Sub

    ''' <summary>
    ''' Removes the reserved main row by txtNo_Trx. Used when a new entry is cancelled or the form
    ''' closes.
    ''' </summary>
    Sub DELETE_Transaksi()
        Dim CMD = New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE From KRK_Transaksi Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With

        Try
            CMD.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the reserved interest row. An unset No_Trx_B is sent as an empty string rather than
    ''' Nothing.
    ''' </summary>
    Sub DELETE_Transaksi_Bunga()
        Dim CMD = New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE From KRK_Transaksi Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", If(No_Trx_B, ""))
        End With

        Try
            CMD.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Locks the four controls that define the entry: date, account, kind and amount.
    ''' </summary>
    Sub Disable_Content()
        dtTanggal.Enabled = False
        txtNo_Rek.Enabled = False
        cboJenisTrx.Enabled = False
        txtNominal.Enabled = False
    End Sub

    Sub Enable_Content()
        dtTanggal.Enabled = True
        txtNo_Rek.Enabled = True
        cboJenisTrx.Enabled = True
        txtNominal.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the account's full history into "MDT_KRK_Transaksi_", ordered by date and then Jam.
    ''' </summary>
    Sub SELECT_KRK_Transaksi()
        Try
            cmdKRK_Transaksi_ = New SqlClient.SqlCommand

            cmdKRK_Transaksi_.Connection = CONN.Open()
            cmdKRK_Transaksi_.CommandType = CommandType.Text
            cmdKRK_Transaksi_.CommandText = "SELECT * FROM KRK_Transaksi WHERE No_Rek=@No_Rek ORDER BY Tgl_Trx,Jam"
            cmdKRK_Transaksi_.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)

            daKRK_Transaksi_ = New SqlClient.SqlDataAdapter(cmdKRK_Transaksi_)
            dsKRK_Transaksi_.Clear()
            daKRK_Transaksi_.Fill(dsKRK_Transaksi_, "MDT_KRK_Transaksi_")

            CONN.Close()
            dtKRK_Transaksi_ = dsKRK_Transaksi_.Tables("MDT_KRK_Transaksi_")

        Catch ex As Exception
            MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds DG through the DataSet's DefaultViewManager, with the table name as DataMember.
    ''' SELECT_KRK_Transaksi must have filled that table first.
    ''' </summary>
    Sub DG_KRK_Transaksi()
        With DG
            .DataSource = dsKRK_Transaksi_.DefaultViewManager
            .DataMember = ("MDT_KRK_Transaksi_")
        End With
    End Sub

    ''' <summary>
    ''' Sets widths and number formats by column position, so it relies on SELECT * returning at
    ''' least ten columns in table order. Columns 4 to 6 are right-aligned with thousand separators.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 80
            .Columns(1).Width = 70
            .Columns(2).Width = 70
            .Columns(7).Width = 100
            .Columns(8).Width = 60
            With .Columns(3)
                .HeaderText = "COD"
                .Width = 40
            End With
            With (.Columns(4))
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With (.Columns(5))
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With (.Columns(6))
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            ' These later widths for columns 7 and 8 replace the 100 and 60 set above.
            .Columns(7).Width = 200
            .Columns(8).Width = 70
            .Columns(9).Width = 50
        End With
    End Sub

    ''' <summary>
    ''' Sets AdaTransaksi to whether the account has any code 1001 row in the current calendar
    ''' month. A read error counts as none.
    ''' </summary>
    Sub CEK_Transaksi_Bulanan()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Transaksi WHERE Tgl_Trx Between @Awal AND @Akhir AND No_Rek=@No_Rek AND Kode_Trx='1001'"
            .Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today.Date))
            .Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(Date.Today.Date))
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = .ExecuteReader
                If Reader.Read Then
                    AdaTransaksi = True
                Else
                    AdaTransaksi = False
                End If
            Catch ex As Exception
                MsgBox("ERROR READING Transaksi " & ex.Message, MsgBoxStyle.Critical)
                AdaTransaksi = False
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Checks for a code 1000 or 1002 row for the account in the month of dtTanggal, which is not
    ''' necessarily the current month.
    ''' </summary>
    Sub CEK_Pemindahan_Saldo()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Transaksi WHERE Tgl_Trx Between @Awal AND @Akhir AND (No_Rek=@No_Rek) AND (Kode_Trx='1000' OR Kode_Trx='1002')"
            .Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(dtTanggal.Value.Date))
            .Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(dtTanggal.Value.Date))
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = .ExecuteReader
                If Reader.Read Then
                    Adapemindahan = True
                Else
                    Adapemindahan = False
                End If
                Reader.Close()
                CONN.Close()
                ' Msg 6 is the Yes result, which opens the transfer form. Any other answer enables
                ' and clicks btnBatal, which deletes the reserved rows and resets the form.
                If Adapemindahan = False Then
                    Msg = MsgBox("Pemindahan Saldo Bulan Lalu Belum Diproses. Proses Sekarang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If Msg = 6 Then
                        With KRK_Pemindahan_Saldo
                            .MdiParent = MDI_Parent
                            .Show()
                            .Focus()
                        End With
                    Else
                        btnBatal.Enabled = True
                        btnBatal.PerformClick()
                    End If

                End If
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Computes interest for the period from the latest code 4001, 5001 or 1000 row this month up
    ''' to today. Each stored balance is weighted by the days it stood, then the total is rounded up
    ''' to My.Settings.Pembulatan and written to txtBunga.
    ''' </summary>
    Sub GET_Bunga()

        Dim MAX_TGL As Date
        Try
            Dim cmd As New SqlClient.SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = "SELECT MAX(Tgl_Trx) AS Max_Trx FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND (Kode_Trx='4001' OR Kode_Trx='5001' OR Kode_Trx='1000') AND Tgl_Trx Between @Awal AND @Akhir"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today.Date))
                .Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(Date.Today.Date))
            End With

            Reader = cmd.ExecuteReader
            ' With no such row this month, the window starts on the last day of the previous
            ' month.
            If Reader.Read Then

                If IsDBNull(Reader.Item("Max_Trx")) = False Then
                    MAX_TGL = Reader.Item("Max_Trx")
                Else
                    MAX_TGL = GetFirstDayOfMonth(Date.Today.Date).AddDays(-1)
                End If
            Else
                MAX_TGL = GetFirstDayOfMonth(Date.Today.Date).AddDays(-1)
            End If
        Catch ex As Exception
            MsgBox("ERROR CEK Transaksi Bunga " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            cmdKRK_Bunga = New SqlClient.SqlCommand
            With cmdKRK_Bunga
                .Connection = CONN.Open()
                .CommandType = CommandType.Text
                .CommandText = "Select * From KRK_Transaksi Where No_Rek=@No_Rek AND Tgl_Trx Between @Awal AND @Akhir " & _
                                " Order By Tgl_Trx DESC, Jam DESC"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@Awal", MAX_TGL)
                .Parameters.AddWithValue("@Akhir", Date.Today.Date)
            End With
            daKRK_Bunga = New SqlClient.SqlDataAdapter(cmdKRK_Bunga)
            dsKRK_Bunga.Clear()
            daKRK_Bunga.Fill(dsKRK_Bunga, "MDT_KRK_Bunga")
            CONN.Close()
            dtKRK_Bunga = dsKRK_Bunga.Tables("MDT_KRK_Bunga")
            ' No rows in the window means no interest: txtBunga becomes 0 and SBunga is left as it
            ' was.
            If dtKRK_Bunga.Rows.Count <= 0 Then
                Bunga = 0
                txtBunga.Text = 0
                Exit Sub
            End If
            Dim Tgl_Akhir As Date = Date.Today.Date
            Dim dr As DataRow
            Jumlah = 0
            Jumlah_Giro = 0
            ' Per-day rates: a txtBungaRC of 12 in a 30-day month gives 12 / 30 / 100 = 0.004.
            Suku_Bunga = CType(txtBungaRC.Text, Decimal) / Total_Hari / 100
            Bunga_Giro = CType(txtBunga_Giro.Text, Decimal) / Total_Hari / 100
            ' Rows come newest first, so each balance counts from its own date up to the next
            ' newer row's date, and the newest counts up to today. Say today is the 20th, with
            ' rows of 1,000,000 on the 15th and 500,000 on the 10th at 0.004: 1,000,000*0.004*5 +
            ' 500,000*0.004*5 = 30,000.
            For Each dr In dtKRK_Bunga.Rows
                Application.DoEvents()
                ' Column positions 2 and 6 are read as the date and the balance, so the table's
                ' column order must keep them there.
                Tgl_Trx = dr.Item(2)
                Jumlah_Hari = DateDiff(DateInterval.Day, Tgl_Trx, Tgl_Akhir)
                Saldo_Bunga = dr.Item(6)
                If Saldo_Bunga >= 0 Then
                    Jumlah_Giro += 0
                    Jumlah += Saldo_Bunga * Suku_Bunga * Jumlah_Hari
                Else
                    Jumlah += 0
                    Jumlah_Giro += Saldo_Bunga * Bunga_Giro * Jumlah_Hari
                End If
                Tgl_Akhir = Tgl_Trx
            Next
            ' Rounds up to a multiple of Pembulatan. With 1,000, 30,200 becomes 31,000, and a giro
            ' total of -3,200 becomes -3,000, because Ceiling moves negatives toward zero.
            Jumlah = Math.Ceiling(Jumlah / My.Settings.Pembulatan) * My.Settings.Pembulatan
            Jumlah_Giro = Math.Ceiling(Jumlah_Giro / My.Settings.Pembulatan) * My.Settings.Pembulatan
            ' The sign of the combined total picks the posting: positive is BR, negative is BG.
            Bunga = Jumlah + Jumlah_Giro

            If Bunga > 0 Then
                SBunga = "BR"
            ElseIf Bunga < 0 Then
                SBunga = "BG"
            Else
                Bunga = 0
            End If

            txtBunga.Text = Format(CType(Bunga, Decimal), "###,##0")
        Catch ex As Exception
            MsgBox("ERROR On GET Bunga " & vbNewLine & Err.Description)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the placeholder text "Auto" instead of a journal number.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Fills thirteen report parameters by name on cryRpt, which btnSimpan_Click has just loaded;
    ''' each name must exist in that report. Saldo_Lalu and Saldo come from the last HITUNG_Saldo,
    ''' not from the text boxes.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        ' Refreshes Naper, Alamat and Telpon before they are passed to the report.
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

        crParameterFieldLocation = crParameterFieldDefinitions("UserName")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Username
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
        crParameterDiscreteValue.Value = cboJenisTrx.Text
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
        crParameterDiscreteValue.Value = txtNominal.Text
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
    ''' Reads company name, address and phone from System. With several rows the last one wins, and
    ''' a read error sets all three to "-".
    ''' </summary>
    Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand

        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo)" & " " & "FROM System"
        End With

        Try
            Reader = cmdSystem.ExecuteReader
            Do While Reader.Read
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
    ''' Enter on an empty box, or F5, opens the account search. With AutoNum on, the number is
    ''' left-padded to eight digits, so "123" becomes "00000123".
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                End If
                CEK_Rekening()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A closed new entry must not leave its two placeholder rows behind.
    ''' </summary>
    Private Sub KRK_Transaksi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            DELETE_Transaksi()
            DELETE_Transaksi_Bunga()
        End If
    End Sub

    ''' <summary>
    ''' Applies the form colour from settings, then FIRST_LOAD reserves numbers or sets the edit
    ''' state.
    ''' </summary>
    Private Sub KRK_Transaksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' For "Realisasi", Enter is refused when the previous balance is already at or above the
    ''' limit, or when today is on or after dtJT. Otherwise the amount box opens and the kind is
    ''' locked.
    ''' </summary>
    Private Sub cboJenis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboJenisTrx.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cboJenisTrx.Text = "Realisasi" Then
                If CType(txtSaldo_Lalu.Text, Decimal) >= CType(txtLimit.Text, Decimal) Then
                    MsgBox("Saldo Sudah Mencapai Limit. Transaksi Tidak Dapat Dilanjutkan.", MsgBoxStyle.Critical)
                    cboJenisTrx.SelectedIndex = 0
                    Exit Sub
                ElseIf Date.Today.Date >= CType(dtJT.Text, Date) Then
                    MsgBox("Rekening Koran Sudah Jatuh Tempo. Transaksi Tidak Dapat Dilanjutkan.", MsgBoxStyle.Critical)
                    cboJenisTrx.SelectedIndex = 0
                    Exit Sub
                End If
            End If
            Saldo_Lalu = txtSaldo_Lalu.Text
            txtNominal.Enabled = True
            txtNominal.Select()
            cboJenisTrx.Enabled = False
        End If
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter requires a non-zero amount. It then recalculates and reformats with thousand
    ''' separators; the reformat raises TextChanged, so HITUNG_Saldo runs once more.
    ''' </summary>
    Private Sub txtNominal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNominal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNominal.Text = "" Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf CType(txtNominal.Text, Double) = 0 Then
                MsgBox("Input Nominal", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                HITUNG_Saldo()
                txtNominal.Text = Format(CType(txtNominal.Text, Decimal), "###,##0")
                txtKeterangan.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets through only digits and backspace (character code 8). Separators are only ever added by
    ''' code.
    ''' </summary>
    Private Sub txtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        If InStr("0123456789", e.KeyChar) = 0 And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Keeps txtSaldo in step with every change of the amount, including changes made by code.
    ''' </summary>
    Private Sub txtNominal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNominal.TextChanged
        HITUNG_Saldo()
    End Sub

    ''' <summary>
    ''' An empty description is filled from the kind and the customer name around " Rekening Koran
    ''' AN. ". The save and cancel buttons are then enabled.
    ''' </summary>
    Private Sub txtKeterangan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeterangan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKeterangan.Text = "" Then
                txtKeterangan.Text = cboJenisTrx.Text & " Rekening Koran AN. " & txtNama.Text & ""
            End If
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A KRK_Otorisasi setting of 0 turns the check off; otherwise only "Realisasi" above that
    ''' amount needs the Authorize form. With a setting of 5,000,000, an amount of 7,500,000 opens
    ''' the form and leaves Autorizhed False, while 3,000,000 is authorized at once.
    ''' </summary>
    Private Sub Otorisasi()
        If My.Settings.KRK_Otorisasi = 0 Then
            Autorizhed = True
        Else
            If cboJenisTrx.Text <> "Realisasi" Then
                Autorizhed = True
            Else
                Autorizhed = False
                If CType(txtNominal.Text, Decimal) > My.Settings.KRK_Otorisasi And cboJenisTrx.Text = "Realisasi" Then
                    With Authorize
                        .Source = "KRK"
                        .Transaksi = "Realisasi Rekening Koran"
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
        ' Clicking save again re-enters btnSimpan_Click, which now goes straight to SIMPAN.
        If Autorizhed = True Then
            btnSimpan.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Posted blocks all saving. The first click runs Otorisasi. A click with Autorizhed True
    ''' saves, optionally prints, sends the notice, logs and starts a fresh entry.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            If Autorizhed = False Then
                Otorisasi()
            Else
                SIMPAN()
                If Gagal_Simpan Then Exit Sub
                ' Auto_Print only changes the default button: with it on, Yes is the default;
                ' otherwise No is.
                If My.Settings.Auto_Print = True Then
                    Msg = MsgBox("Print Transaksi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                Else
                    Msg = MsgBox("Print Transaksi?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                End If
                If Msg = 6 Then
                    ' The amount in words plus " Rupiah" is put in Bilangan for the report's
                    ' Terbilang parameter.
                    Bilangan = Terbilang(CLng(CType(txtNominal.Text, Decimal))) + " Rupiah"
                    GET_System()
                    cryRpt.Close()
                    cryRpt.Load(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi.rpt")
                    GET_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                End If
                cmdNUM = txtPhone.Text
                ' Fills the message template: "#" becomes a carriage return and each bracketed
                ' token is replaced. (SisaLimit) is the limit minus the new balance, e.g.
                ' 10,000,000 - 7,000,000 = 3,000,000.
                cmdSMS = F_KRK_Trx.Replace("#", vbCr).Replace("(Now)", Now).Replace("(NoRek)", txtNo_Rek.Text).Replace("(Nama)", txtNama.Text) _
                    .Replace("(Nominal)", Format(CType(txtNominal.Text, Decimal), "###,##0")).Replace("(No_Trx)", txtNo_Trx.Text) _
                    .Replace("(Jenis_Trx)", cboJenisTrx.Text).Replace("(Saldo)", Format(CType(txtSaldo.Text, Decimal), "###,##0")) _
                    .Replace("(SisaLimit)", Format(CType(txtLimit.Text, Decimal) - CType(txtSaldo.Text, Decimal), "###,##0")) _
                    .Replace("(User_ID)", User_ID)
                SMS(cmdNUM, cmdSMS, TelegramID)
                LOG("Insert", "Transaksi RC", txtNo_Rek.Text, CType(txtNominal.Text, Double), cboJenisTrx.Text)
                CLEAR_Text()
                btnSimpan.Enabled = False
                btnBatal.Enabled = False
                txtNo_Rek.Select()
                ' Status goes back to "New" so FIRST_LOAD reserves two fresh numbers for the next
                ' entry.
                Status = "New"
                DG.DataSource = Nothing
                DG.Refresh()
                FIRST_LOAD()
            End If
        End If
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        If Status = "New" Then
            ' The reserved main and interest rows are deleted here.
            DELETE_Transaksi()
            DELETE_Transaksi_Bunga()
        End If
        CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
        Status = "New"
        ' Cleared so the next entry is not blocked by the Posted check in btnSimpan_Click.
        Posted = False
        FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Opens the account list in the "From Transaksi" state. It becomes an MDI child unless Mode is
    ''' "Basic".
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With KRK_Nasabah_List
            .Status_Form = "From Transaksi"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the per-account report form for the same account, loading its customer first.
    ''' </summary>
    Private Sub btnPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        With KRK_Transaksi_Per_Nasabah
            .txtNo_Rek.Text = txtNo_Rek.Text
            .CEK_Nasabah()
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim p As New Process()
        ' Opens the report file itself through the shell, with whatever program the system
        ' associates with that file.
        Dim Md As New ProcessStartInfo(Application.StartupPath & "\Report\KRK\rptKRK_Transaksi.rpt")
        Md.UseShellExecute = True
        Md.WindowStyle = ProcessWindowStyle.Normal
        p.StartInfo = Md

        p.Start()
    End Sub

    ''' <summary>
    ''' "Penutupan" forces interest on and computes the balance with an empty amount, then uses that
    ''' balance as the amount. The closing amount therefore includes the interest, and the interest
    ''' box is locked for this kind.
    ''' </summary>
    Private Sub cboJenisTrx_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJenisTrx.SelectionChangeCommitted
        If cboJenisTrx.Text = "Penutupan" Then
            chkKRK_Bunga_Trx.Checked = True
            txtNominal.Text = ""
            HITUNG_Saldo()
            ' Setting the amount runs HITUNG_Saldo again. If this kind posts as Kredit, the
            ' balance then comes out as zero.
            txtNominal.Text = txtSaldo.Text
            chkKRK_Bunga_Trx.Enabled = False
        Else
            chkKRK_Bunga_Trx.Enabled = True
            HITUNG_Saldo()
        End If
        txtNominal.Select()
    End Sub

    ''' <summary>
    ''' Ticking or unticking interest changes the shown balance at once.
    ''' </summary>
    Private Sub chkKRK_Bunga_Trx_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkKRK_Bunga_Trx.CheckedChanged
        HITUNG_Saldo()
    End Sub
End Class
