' Runs a loan-receivable adjustment form. The user picks a transaction date and looks up an
' account; the form then works out the instalment due date and lateness. The user enters the
' amount paid plus interest and penalty, and the form saves the split into a transaction header
' row, optionally printing a receipt first. A transaction number is reserved up front by inserting
' a header row that holds only the number (GET_NUM then INS_NUM); saving later fills that same row
' by number, while cancelling, closing or changing the date deletes it. Status carries the mode
' shared by the handlers: "New" while a reserved row is pending, "Edit" after a saved row is
' loaded from the grid, which keeps save and print from being enabled again. Entry moves by Enter
' keys through date, account, instalment number, amount, interest and penalty, and any edit to the
' amount disables save and print until that chain is finished again.
Imports GemBox.Document
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class PB_Penyesuaian
    ''' <summary>
    ''' Holds the form mode checked across handlers: "New" means the header row numbered in
    ''' txtNo_Trx is a placeholder that cancel, close or a date change deletes; "Edit" means a saved
    ''' row was loaded from the grid.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Public text handed unchanged to the receipt's Count_Bunga parameter in GET_PARAMETER;
    ''' Count_Denda below goes the same way to its own parameter.
    ''' </summary>
    Public Count_Bunga As String
    Public Count_Denda As String

    ''' <summary>
    ''' Due date, grace date and days late, all worked out by HITUNG_Tanggal from the instalment
    ''' number and the Toleransi setting.
    ''' </summary>
    Dim Tanggal_Angsuran As Date
    Dim Tanggal_Toleransi As Date
    Dim Toleransi As Double
    Dim No_Angsuran As Double
    Dim Keterlambatan As Double
    ''' <summary>
    ''' Form-level amounts used by HITUNG_Pokok; HITUNG_MANUAL declares its own locals with the same
    ''' names, so its results never reach these fields.
    ''' </summary>
    Dim Sisa, Sisa2, Pinjaman, Suku_Bunga, Persen_Denda, Angsuran As Double
    Dim Bunga, Denda, Minimum, Pokok, Jumlah, Sisa_Awal, Pokok_Awal As Double
    Dim Status_Bunga_Denda As Boolean
    Dim Realisasi As Date
    Dim Jumlah_Angsuran, Nomor_Angsuran As Integer
    ''' <summary>
    ''' Set by UPDATE_Piutang_B_Head; the save and print handlers read it to decide whether to reset
    ''' the form or leave the entry on screen after a failed save.
    ''' </summary>
    Dim Tersimpan As Boolean

    ''' <summary>
    ''' Reserves a number only in "New" mode, then restores the split labels and hands focus to the
    ''' date picker, which is where the Enter-key chain starts.
    ''' </summary>
    Sub FIRST_LOAD()
        If Status = "New" Then
            GET_NUM()
            INS_NUM()
        End If
        lblPokok.Text = "Pokok"
        lblBunga.Text = "Bunga"
        lblDenda.Text = "Denda"
        dtTanggal.Enabled = True
        dtTanggal.Select()
    End Sub

    Sub GET_NUM()
        Dim CONN_LEN As Integer
        Dim Temp_No, Temp_Code As String
        Dim Count_No As Integer

        ' Finds the highest number already issued today for this branch and computer; the trailing
        ' % makes the LIKE a prefix match.
        Dim CMD As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Header WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim MaxID As Object = CMD.ExecuteScalar

        ' No row for today's prefix means this is the first transaction of the day, so the counter
        ' starts at 1.
        If MaxID Is DBNull.Value Then
            Count_No = 1
            Temp_No = 1
        Else
            ' Drops the first eight characters of the highest number and converts what is left to
            ' the counter, then adds one; e.g. a remainder of "0007" gives 7, so the next counter
            ' is 8.
            Count_No = MaxID.Remove(0, 8)
            Count_No += 1
            Temp_No = Count_No.ToString
        End If

        ' Left-pads the counter to four digits: 8 gives "0008", 42 gives "0042", 1234 gets no
        ' padding. At five or more digits no branch runs, Temp_Code stays Nothing, and VB
        ' concatenation treats it as empty, so the counter goes in unpadded.
        CONN_LEN = Temp_No.Length
        If CONN_LEN = 1 Then
            Temp_Code = "000"
        ElseIf CONN_LEN = 2 Then
            Temp_Code = "00"
        ElseIf CONN_LEN = 3 Then
            Temp_Code = "0"
        ElseIf CONN_LEN = 4 Then
            Temp_Code = ""
        End If

        ' The final number is the prefix plus the padded counter, built from today's date rather
        ' than the date chosen in dtTanggal.
        Temp_No = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(System.DateTime.Today, "yyMMdd") & Temp_Code & Count_No.ToString
        txtNo_Trx.Text = Temp_No
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts a header row that holds only the new number, so the next GET_NUM sees it as taken;
    ''' UPDATE_Piutang_B_Head later fills the rest of this row by the same number. A failure is
    ''' shown in a message box, and the connection is closed in either path.
    ''' </summary>
    Sub INS_NUM()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Insert Into PIUTANG_B_Header (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the right-hand account panel from PIUTANG_B_Nasabah_Q. The panel is emptied when the
    ''' account is not found, and txtNo_Rek_KeyDown uses txtNama to decide whether to load the grid.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select * From PIUTANG_B_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            ' Reader is form-wide state also used by GET_System; only the first matching row is
            ' read.
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNo_Rek2.Text = txtNo_Rek.Text
                txtNama.Text = Reader.Item("Nama_Nasabah")
                txtSuku_Bunga.Text = Reader.Item("Bunga")
                ' Suku_Bunga and Pinjaman are read back from the text just placed in the boxes, so
                ' Pinjaman is parsed from its grouped "###,##0" form using the current culture.
                Suku_Bunga = txtSuku_Bunga.Text
                txtJenis.Text = Reader.Item("Jenis")
                txtRealisasi.Text = Reader.Item("Realisasi")
                Realisasi = Reader.Item("Realisasi")
                txtJW.Text = Reader.Item("JW")
                txtJT.Text = Reader.Item("JT")
                txtPinjaman.Text = Format(CDec(Reader.Item("Pinjaman")), "###,##0")
                Pinjaman = txtPinjaman.Text
                txtAngsuran.Text = Format(CDec(Reader.Item("Angsuran")), "###,##0")
                txtSisa.Text = Format(CDec(Reader.Item("Sisa")), "###,##0")
                ' A found account moves focus to the instalment number, the next step of the Enter
                ' chain, and enables cancel.
                txtNo_Angsuran.Select()

                btnBatal.Enabled = True
            Else
                CLEAR_Nasabah()
                MsgBox("Nasabah Tidak Ditemukan. Masukkan kembali No. Nasabah atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            CLEAR_Nasabah()
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name + " " + ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Closed after the found path, the not-found path and an error alike.
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Empties only the account panel and disables save and print, so nothing can be saved or
    ''' printed against an account that was not found.
    ''' </summary>
    Private Sub CLEAR_Nasabah()
        txtNo_Rek2.Text = ""
        txtNama.Text = ""
        txtSuku_Bunga.Text = ""
        txtJenis.Text = ""
        txtRealisasi.Text = ""
        txtJW.Text = ""
        txtJT.Text = ""
        txtPinjaman.Text = ""
        txtAngsuran.Text = ""
        txtSisa.Text = ""
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads every header row for the account in txtNo_Rek, ordered by number, into the dataset
    ''' table the grid is bound to. The new command stays in cmdPiutang_B_Head, and
    ''' UPDATE_Piutang_B_Head reuses that same object.
    ''' </summary>
    Sub SELECT_Piutang_B_Head()
        cmdPiutang_B_Head = New SqlClient.SqlCommand
        With cmdPiutang_B_Head
            .Connection = CONN.Open
            .CommandType = CommandType.Text
            .CommandText = "Select * From PIUTANG_B_Header WHERE No_Rek=@Cari_No_Rek Order By No_Trx"
            .Parameters.AddWithValue("@Cari_No_Rek", txtNo_Rek.Text)
        End With
        Try
            daPiutang_B_Head = New SqlClient.SqlDataAdapter(cmdPiutang_B_Head)
            ' Clearing first keeps a reload from adding the rows a second time.
            dsPiutang_B_Head.Clear()
            daPiutang_B_Head.Fill(dsPiutang_B_Head, "MDT_Piutang_B_Head")
            dtPiutang_B_Head = dsPiutang_B_Head.Tables("MDT_Piutang_B_Head")
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds through the view manager plus DataMember, so the grid follows the named table in
    ''' dsPiutang_B_Head after each reload.
    ''' </summary>
    Sub DG_Piutang_B_Head()
        With DG
            .DataSource = dsPiutang_B_Head.DefaultViewManager
            .DataMember = "MDT_Piutang_B_Head"
        End With
    End Sub

    ''' <summary>
    ''' Addresses columns by position, so it depends on the Select * column order of the header
    ''' table: 0 and 1 hold the number and account (hidden), 2 the instalment number, 3 and 4 the
    ''' dates, and 5 to 8 the amounts, shown right-aligned with thousands grouping. DG_To_Text reads
    ''' the same positions.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            With .Columns(2)
                .HeaderText = "No.Ags"
                .Width = 50
            End With
            .Columns(3).Width = 70
            .Columns(4).Width = 80
            With .Columns(5)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

    ''' <summary>
    ''' Splits the paid amount: Pokok = Jumlah - Bunga - Denda and Sisa2 = Sisa - Pokok, using the
    ''' form-level Sisa. E.g. 500,000 paid with 50,000 interest and 10,000 penalty leaves 440,000
    ''' principal, and a balance of 2,000,000 drops to 1,560,000.
    ''' </summary>
    Sub HITUNG_Pokok()
        If txtJumlah.Text = "" Then
            txtJumlah.Text = 0
        End If
        Jumlah = txtJumlah.Text
        Bunga = txtBunga.Text
        Denda = txtDenda.Text

        ' An amount below Minimum asks first. Yes replaces the amount with Minimum and stops here;
        ' that edit fires txtJumlah_TextChanged, which disables save and print until the amount is
        ' entered again. No goes on with the amount as typed.
        If Jumlah < Minimum Then
            Msg = MsgBox("Jumlah pembayaran lebih kecil dari Angsuran yang harus dibayar. Pembayaran akan disesuaikan menjadi Rp." & Format(CDec(Minimum), "###,##0") & ". Pilih Yes Untuk Menyesuaikan, Pilih No Untuk Melanjutkan", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = vbYes Then
                txtJumlah.Text = Minimum
            Else
                ' Outside "New" mode Pokok and Sisa2 are not recomputed, so txtPokok shows
                ' whatever Pokok last held and save and print stay disabled.
                If Status = "New" Then
                    Pokok = Jumlah - Bunga - Denda
                    Sisa2 = Sisa - Pokok
                    txtSisa2.Text = Format(CDec(Sisa2), "###,##0")
                End If
                txtPokok.Text = Format(CDec(Pokok), "###,##0")
                txtJumlah.Text = Format(CDec(txtJumlah.Text), "###,##0")
                If Status = "New" Then
                    btnSimpan.Enabled = True
                    btnPrint.Enabled = True
                End If
                ' The Auto_Print setting decides whether focus lands on print or on save once the
                ' split is ready.
                If My.Settings.Auto_Print = True Then
                    btnPrint.Focus()
                Else
                    btnSimpan.Focus()
                End If
            End If
        Else
            If Status = "New" Then
                Pokok = Jumlah - Bunga - Denda
                Sisa2 = Sisa - Pokok
                txtSisa2.Text = Format(CDec(Sisa2), "###,##0")
            End If
            txtPokok.Text = Format(CDec(Pokok), "###,##0")
            txtJumlah.Text = Format(CDec(txtJumlah.Text), "###,##0")
            If Status = "New" Then
                btnSimpan.Enabled = True
                btnPrint.Enabled = True
            End If
            If My.Settings.Auto_Print = True Then
                btnPrint.Focus()
            Else
                btnSimpan.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the row reserved by INS_NUM, matched by number, with the entry on screen. It adds its
    ''' parameters to the command object last built by SELECT_Piutang_B_Head; Simpan runs
    ''' SELECT_Piutang_B_Head straight after, which replaces that object, so parameters do not pile
    ''' up from one save to the next.
    ''' </summary>
    Sub UPDATE_Piutang_B_Head()
        Dim CMD As New SqlClient.SqlCommand
        With cmdPiutang_B_Head
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Angsuran", txtNo_Angsuran.Text)

            .Parameters.AddWithValue("@Tgl_Bayar", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Tgl_Angsuran", txtTgl_Angsuran.Text)
            ' The amount boxes hold grouped "###,##0" text, so Convert.ToDecimal parses them with
            ' the current culture.
            .Parameters.AddWithValue("@Pokok", Convert.ToDecimal(txtPokok.Text))
            .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Denda", Convert.ToDecimal(txtDenda.Text))
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtJumlah.Text))
            ' Both columns always get the fixed text "Data Lama" from this form.
            .Parameters.AddWithValue("@Jurnal_ID", "Data Lama")
            .Parameters.AddWithValue("@Keterangan", "Data Lama")

            .CommandText = "UPDATE PIUTANG_B_Header SET No_Trx=@No_Trx,No_Rek=@No_Rek,No_Angsuran=@No_Angsuran," &
                "Tgl_Bayar=@Tgl_Bayar,Tgl_Angsuran=@Tgl_Angsuran,Pokok=@Pokok," &
                "Bunga=@Bunga,Denda=@Denda,Jumlah=@Jumlah,Jurnal_ID=@Jurnal_ID, Keterangan=@Keterangan " &
                "WHERE No_Trx=@No_Trx"

        End With
        Try
            cmdPiutang_B_Head.ExecuteNonQuery()
            ' Only a successful update sets Tersimpan; the calling button handlers skip their
            ' reset when it is False.
            Tersimpan = True
            MsgBox("Data Tersimpan.", vbOKOnly + vbInformation)
        Catch ex As Exception
            Tersimpan = False
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name + " " + ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Removes the header row numbered in txtNo_Trx; callers use it to discard a reserved
    ''' placeholder before it is replaced or left behind.
    ''' </summary>
    Sub DELETE_Piutang_B_Head()
        Dim CMD As New SqlClient.SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Header WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Saves, then reloads and rebinds the grid so the saved row appears, and disables save, print
    ''' and cancel until a new entry is worked through.
    ''' </summary>
    Sub Simpan()
        UPDATE_Piutang_B_Head()
        SELECT_Piutang_B_Head()
        DG_Piutang_B_Head()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        btnBatal.Enabled = False
        dtTanggal.Select()
    End Sub

    ''' <summary>
    ''' Resets every entry and account box, then reloads the grid with the account box blank.
    ''' </summary>
    Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        dtTanggal.Text = ""
        ' Any ValueChanged raised while resetting the date runs dtTanggal_ValueChanged; txtNo_Trx
        ' is already empty at that point, so it reserves a fresh number without deleting anything.
        dtTanggal.Value = System.DateTime.Today.Date
        txtNo_Rek.Text = ""
        txtNo_Angsuran.Text = ""
        txtTgl_Angsuran.Text = ""
        txtTgl_Angsuran2.Text = ""
        txtKeterlambatan.Text = ""
        txtJumlah.Text = ""
        txtMinimum.Text = ""
        txtPokok.Text = ""
        txtBunga.Text = ""
        txtDenda.Text = ""
        txtSisa2.Text = ""
        txtNo_Rek2.Text = ""
        txtNama.Text = ""
        txtSuku_Bunga.Text = ""
        txtJenis.Text = ""
        txtRealisasi.Text = ""
        txtJW.Text = ""
        txtJT.Text = ""
        txtPinjaman.Text = ""
        txtAngsuran.Text = ""
        txtSisa.Text = ""
        SELECT_Piutang_B_Head()
        DG_Piutang_B_Head()
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the boxes, using the same column positions that FORMAT_DG
    ''' relies on.
    ''' </summary>
    Sub DG_To_Text()
        txtNo_Trx.Text = DG.Item(0, DG.CurrentRow.Index).Value
        txtNo_Rek.Text = DG.Item(1, DG.CurrentRow.Index).Value
        txtNo_Angsuran.Text = DG.Item(2, DG.CurrentRow.Index).Value
        ' The handler is detached while the date is set, so showing a saved row neither deletes
        ' its header row nor reserves a new number; it is attached again right after.
        RemoveHandler dtTanggal.ValueChanged, AddressOf dtTanggal_ValueChanged
        dtTanggal.Text = DG.Item(3, DG.CurrentRow.Index).Value
        AddHandler dtTanggal.ValueChanged, AddressOf dtTanggal_ValueChanged
        txtTgl_Angsuran.Text = DG.Item(4, DG.CurrentRow.Index).Value
        txtPokok.Text = Format(CDec(DG.Item(5, DG.CurrentRow.Index).Value), "###,##0")
        txtBunga.Text = Format(CDec(DG.Item(6, DG.CurrentRow.Index).Value), "###,##0")
        txtDenda.Text = Format(CDec(DG.Item(7, DG.CurrentRow.Index).Value), "###,##0")
        ' Setting txtJumlah fires txtJumlah_TextChanged, so save and print end up disabled for the
        ' loaded row.
        txtJumlah.Text = Format(CDec(DG.Item(8, DG.CurrentRow.Index).Value), "###,##0")

    End Sub

    ''' <summary>
    ''' The due date is the realisation date plus the instalment number in months. Adding the
    ''' Toleransi setting in days gives the grace date, and lateness is the days from that to the
    ''' payment date, never below zero. E.g. realised on the 10th, instalment 3 falls due three
    ''' months later on the 10th; a tolerance of 5 moves it to the 15th; paying on the 20th gives 5,
    ''' while paying on the 12th gives -3, clamped to 0.
    ''' </summary>
    Sub HITUNG_Tanggal()
        Toleransi = My.Settings.Toleransi
        ' A non-numeric instalment number throws here; the caller only guards against an empty
        ' box.
        No_Angsuran = txtNo_Angsuran.Text
        Tanggal_Angsuran = DateAdd(DateInterval.Month, No_Angsuran, txtRealisasi.Value.Date)
        Tanggal_Toleransi = DateAdd(DateInterval.Day, Toleransi, Tanggal_Angsuran)
        Keterlambatan = DateDiff(DateInterval.Day, Tanggal_Toleransi, dtTanggal.Value.Date)
        If Keterlambatan < 0 Then Keterlambatan = 0
        txtTgl_Angsuran.Text = Tanggal_Angsuran
        txtTgl_Angsuran2.Text = Tanggal_Toleransi
        txtKeterlambatan.Text = Keterlambatan
    End Sub

    ''' <summary>
    ''' Same split as HITUNG_Pokok but on local copies, with the balance taken from txtSisa, so it
    ''' runs in either mode. E.g. txtSisa 1,000,000 with 300,000 paid, 20,000 interest and 5,000
    ''' penalty gives 275,000 principal and 725,000 left.
    ''' </summary>
    Sub HITUNG_MANUAL()
        Dim Sisa, Sisa2, Bunga, Denda, Jumlah, Pokok As Double
        Sisa = txtSisa.Text
        Jumlah = txtJumlah.Text
        Bunga = txtBunga.Text
        Denda = txtDenda.Text

        Pokok = Jumlah - Bunga - Denda
        Sisa2 = Sisa - Pokok

        txtPokok.Text = Format(CDec(Pokok), "###,##0")
        txtSisa2.Text = Format(CDec(Sisa2), "###,##0")

        ' Writes a log entry each run; both the interest and penalty boxes call this on Enter, so
        ' one pass through the entry logs twice.
        LOG("Edit", "Penyesuaian Kredit", txtNo_Rek.Text, 0, "Bunga dan Denda dirubah")

    End Sub

    ''' <summary>
    ''' Sets each named report parameter to one discrete value. It must run after the report is
    ''' loaded, and every name must exist in that report.
    ''' </summary>
    Sub GET_PARAMETER()

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        ' Refreshes the company name, address and phone used by the first three parameters.
        GET_System()

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah_Pinjaman")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Money values go to the report as the formatted text in the boxes, not as numbers.
        crParameterDiscreteValue.Value = txtPinjaman.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Trx.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Angsuran")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtTgl_Angsuran.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Pokok")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtPokok.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Bunga")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtBunga.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Denda")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtDenda.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJumlah.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtSisa2.Text

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = ""

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Count_Bunga")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Count_Bunga

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Count_Denda")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Count_Denda

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues

        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Bilangan holds the amount in words, built in txtJumlah_KeyDown when Enter was pressed on
        ' the amount.
        crParameterDiscreteValue.Value = Bilangan

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone from the System table into shared fields. With
    ''' several rows the last one read wins, and on an error all three become "-".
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

    Private Sub txtNo_Rek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty account number opens the search list instead of looking anything up.
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    ' With AutoNum on, a short account number is left-padded with zeros to eight
                    ' characters, e.g. "123" becomes "00000123"; longer input is left as it is.
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                End If
                CEK_Nasabah()
                ' CEK_Nasabah empties txtNama when the account is not found, so the grid is loaded
                ' only after a successful lookup.
                If txtNama.Text <> "" Then
                    SELECT_Piutang_B_Head()
                    DG_Piutang_B_Head()
                    FORMAT_DG()
                End If
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Closing in "New" mode discards the reserved number, then asks the list form to refresh.
    ''' </summary>
    Private Sub Piutang_B_Angsuran_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            DELETE_Piutang_B_Head()
        End If
        PB_Angsuran_List.btnRefresh.PerformClick()
    End Sub
    ''' <summary>
    ''' Applies the configured form colour, and in "New" mode reserves a number before anything is
    ''' typed.
    ''' </summary>
    Private Sub Piutang_B_Angsuran_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If Status = "New" Then
            FIRST_LOAD()
        End If
        dtTanggal.Select()
    End Sub
    Private Sub dtTanggal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter locks the date, since each later date change would discard the current number
            ' and reserve another; cancel and successful saves unlock it.
            dtTanggal.Enabled = False
            txtNo_Rek.Select()
        End If
    End Sub
    ''' <summary>
    ''' Each date change deletes the row numbered in txtNo_Trx, if any, and reserves a new number.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(sender As Object, e As System.EventArgs) Handles dtTanggal.ValueChanged
        If txtNo_Trx.Text <> "" Then
            DELETE_Piutang_B_Head()
        End If
        GET_NUM()
        INS_NUM()
    End Sub
    Private Sub txtNo_Angsuran_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Angsuran.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The instalment number is required because HITUNG_Tanggal converts it straight to a
            ' number.
            If txtNo_Angsuran.Text = "" Then
                MsgBox("Maskukkan No Angsuran Terakhir!", MsgBoxStyle.Information)
            Else
                HITUNG_Tanggal()
                txtJumlah.Select()
            End If
        End If
    End Sub
    Private Sub txtJumlah_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtJumlah.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtJumlah.Text = "" Then
                txtJumlah.Text = 0
            End If
            ' Stores the amount in words for the receipt, after CLng rounds it to a whole number.
            ' Interest and penalty are then reset to 0 so they are keyed in fresh for this amount.
            Bilangan = Terbilang(CLng(Convert.ToDecimal(txtJumlah.Text))) + " Rupiah"
            txtBunga.Text = 0
            txtDenda.Text = 0
            txtBunga.Select()
        End If
    End Sub
    ''' <summary>
    ''' Refused once Posted is set. Otherwise one copy of the receipt is printed and then Simpan
    ''' runs; the form resets for a new entry only if the save succeeded.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            ReportType = "Nota Piutang"
            GET_System()
            Select Case (ReportType)
                Case "Nota Piutang"
                    cryRpt.Close()
                    ' The report is closed and loaded again each time, so parameter values from an
                    ' earlier print do not carry over into GET_PARAMETER.
                    cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nota_Piutang.rpt")
                    GET_PARAMETER()
                    CrDBLogin()
                    CR.ReportSource = cryRpt
                    cryRpt.PrintToPrinter(1, False, 1, 0)
                Case Else
            End Select
            Simpan()
            If Not Tersimpan Then Exit Sub
            Status = "New"
            Posted = False
            CLEAR_Text()
            dtTanggal.Enabled = True
            dtTanggal.Select()
        End If
    End Sub
    ''' <summary>
    ''' Same as printing, minus the receipt: refused when Posted, otherwise saves and resets only
    ''' after a successful save.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As System.Object, e As System.EventArgs) Handles btnSimpan.Click
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            Simpan()
            If Not Tersimpan Then Exit Sub
            Status = "New"
            Posted = False
            CLEAR_Text()
            dtTanggal.Enabled = True
            dtTanggal.Select()
        End If
    End Sub
    ''' <summary>
    ''' Discards the reserved number in "New" mode, then resets to "New" with the date unlocked for
    ''' the next entry.
    ''' </summary>
    Private Sub btnBatal_Click(sender As System.Object, e As System.EventArgs) Handles btnBatal.Click
        If Status = "New" Then
            DELETE_Piutang_B_Head()
        End If

        Status = "New"
        Posted = False
        CLEAR_Text()
        dtTanggal.Enabled = True
        dtTanggal.Select()
    End Sub
    ''' <summary>
    ''' Loading a saved row first discards any pending placeholder, then switches to "Edit", in
    ''' which HITUNG_Pokok and txtDenda_KeyDown do not enable save or print.
    ''' </summary>
    Private Sub DG_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If DG.CurrentRow Is Nothing Then Exit Sub
        If Posted = True Then
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
        Else
            MsgBox("Anda tidak dapat melakukan perubahan terhadap transaksi ini.", MsgBoxStyle.Information)
            If Status = "New" Then
                DELETE_Piutang_B_Head()
            End If
            Status = "Edit"
            DG_To_Text()
            DG_To_Text()
            dtTanggal.Select()
        End If
    End Sub
    ''' <summary>
    ''' Any edit to the amount, typed or set by code, disables save and print until the entry chain
    ''' is finished again.
    ''' </summary>
    Private Sub txtJumlah_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJumlah.TextChanged
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens the customer list tagged with "Penyesuaian", as an MDI child unless Mode is "Basic".
    ''' </summary>
    Private Sub btnCari_Click(sender As System.Object, e As System.EventArgs) Handles btnCari.Click
        With PB_Nasabah_List
            .Status_Form = "Penyesuaian"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
    Private Sub txtBunga_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_MANUAL()
            txtDenda.Select()
        End If
    End Sub
    ''' <summary>
    ''' An emptied box is set back to 0 so the Double conversion in HITUNG_MANUAL does not meet
    ''' empty text. The reassignment raises this event once more, but by then the text is no longer
    ''' empty.
    ''' </summary>
    Private Sub txtBunga_TextChanged(sender As Object, e As System.EventArgs) Handles txtBunga.TextChanged
        If txtBunga.Text = "" Then
            txtBunga.Text = 0
        End If
    End Sub
    Private Sub txtDenda_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDenda.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_MANUAL()
            ' Save and print come back only in "New" mode, so a row loaded from the grid cannot be
            ' saved over from here.
            If Status = "New" Then
                btnSimpan.Enabled = True
                btnPrint.Enabled = True
            End If
            btnSimpan.Focus()
        End If
    End Sub
    Private Sub txtDenda_TextChanged(sender As Object, e As System.EventArgs) Handles txtDenda.TextChanged
        If txtDenda.Text = "" Then
            txtDenda.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Closing raises FormClosed, which discards any pending reserved number.
    ''' </summary>
    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Close()
    End Sub
End Class
