' Runs one loan-term extension on a form. The user enters an account number, and the form loads
' the loan, the customer and the outstanding arrears. The user then confirms the added term, the
' admin fee and the cash paid, and the form writes one row to Piutang_B_Perpanjang and one
' installment row to PIUTANG_B_Header. FIRST_LOAD reserves fresh numbers for both tables and
' inserts a placeholder header row, which INSERT_PB_Header later fills with an UPDATE, so
' FIRST_LOAD must run before any save. Input moves by the Enter key from account to term to admin
' fee to cash, and each step derives the next figures, while the arrears fields recompute the
' total and the bill on every text change. Saving can print a receipt, then writes both rows,
' logs, clears the screen and reserves new numbers; closing the form deletes the rows under the
' numbers currently shown.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Public Class PB_Perpanjang

    ''' <summary>
    ''' Set to "New" after a save or a cancel.
    ''' </summary>
    Public Status As String
    Private Saldo_Lalu As Double

    Private Nominal As Double
    Private Saldo As Double
    ''' <summary>
    ''' INSERT_Perpanjang sets this when its insert throws, and btnSimpan_Click checks it so the
    ''' header update never runs after a failed extension insert.
    ''' </summary>
    Private Perpanjang_Gagal As Boolean

    Private PB_NoTrx As String
    ''' <summary>
    ''' Number of installments the extension covers. CEK_Max_Angsuran counts it as months since the
    ''' last installment date, with a minimum of 1, and it is also written into the header's
    ''' Keterangan text.
    ''' </summary>
    Private Jumlah_Angsuran As Integer
    ''' <summary>
    ''' Installment number for the header row, set by GET_NO_Angsuran together with
    ''' Tanggal_Angsuran, which also goes onto the printed receipt.
    ''' </summary>
    Private Nomor_Angsuran As Integer
    Private Tanggal_Angsuran As Date

    ''' <summary>
    ''' Loan type text read by CEK_Rekening. HITUNG_JT picks days, weeks or months from it, so an
    ''' account must be loaded before the added term is entered.
    ''' </summary>
    Dim Jenis As String

    ' Aktifkan Form
    Sub FIRST_LOAD()
        ' GET_NUM_PB must set PB_Head before INS_NUM_PB inserts the placeholder header row under
        ' that number. This runs at load and again after each save, so every transaction gets
        ' fresh numbers.
        GET_NUM()
        GET_NUM_PB()
        GET_NUM_JURNAL()
        INS_NUM_PB()

        btnSimpan.Text = "Save"
        txtNo_Rek.Select()
    End Sub

    ''' <summary>
    ''' Builds the next Piutang_B_Perpanjang number for this branch, computer and day: a prefix of
    ''' KodeCabang, IDKomputer and yyMMdd, then a four-digit counter. It looks up the highest
    ''' existing number with that prefix and increments its counter; with none issued today the
    ''' counter starts at 1.
    ''' </summary>
    Sub GET_NUM()
        ' BUAT KODE :
        Dim MaxID As String
        Dim Sisipan As Integer
        Dim NomorNota As String
        Dim Panjang As Integer

        Dim cmdNumMax As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Piutang_B_Perpanjang WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' The prefix plus "%" in LIKE matches every number issued today from this branch and
        ' computer, so the counter restarts each day.
        cmdNumMax.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Today, "yyMMdd") + "%")
        Dim Num As Object = cmdNumMax.ExecuteScalar

        ' ExecuteScalar returns DBNull when MAX finds no rows, which means this is the first
        ' number of the day.
        If Num Is DBNull.Value Then
            ' Nilai default adalah 1
            Sisipan = 1
            MaxID = 1
        Else
            ' Everything after the first 8 characters is taken as the counter, so this parsing
            ' assumes the branch, computer and date part is exactly 8 characters long. Example: a
            ' counter text of "0041" parses to 41 and becomes 42.
            Sisipan = Num.Remove(0, 8)
            Sisipan += 1
            MaxID = Sisipan.ToString
        End If

        Panjang = MaxID.Length

        ' Left-pads the counter to four digits. Example: 42 has length 2, gets "00" and gives
        ' "0042"; 1 gives "0001".
        If Panjang = 1 Then
            NomorNota = "000"
        ElseIf Panjang = 2 Then
            NomorNota = "00"
        ElseIf Panjang = 3 Then
            NomorNota = "0"
        ElseIf Panjang = 4 Then
            NomorNota = ""
        End If

        MaxID = "" + (My.Settings.KodeCabang + "") + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") + NomorNota + Sisipan.ToString
        txtNo_Trx.Text = MaxID

        CONN.Close()
    End Sub

    ''' <summary>
    ''' Uses the same numbering scheme as GET_NUM, applied to PIUTANG_B_Header. The result in
    ''' PB_Head is the key that INS_NUM_PB inserts, INSERT_PB_Header updates and the receipt prints
    ''' as No_Trx.
    ''' </summary>
    Sub GET_NUM_PB()
        ' BUAT KODE :
        Dim MaxID As String
        Dim Sisipan As Integer
        Dim NomorNota As String
        Dim Panjang As Integer

        Dim cmdNumMax As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Header WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmdNumMax.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Today, "yyMMdd") + "%")
        Dim Num As Object = cmdNumMax.ExecuteScalar

        If Num Is DBNull.Value Then
            ' Nilai default adalah 1
            Sisipan = 1
            MaxID = 1
        Else
            ' Same 8-character prefix assumption as in GET_NUM.
            Sisipan = Num.Remove(0, 8)
            Sisipan += 1
            MaxID = Sisipan.ToString
        End If

        Panjang = MaxID.Length

        If Panjang = 1 Then
            NomorNota = "000"
        ElseIf Panjang = 2 Then
            NomorNota = "00"
        ElseIf Panjang = 3 Then
            NomorNota = "0"
        ElseIf Panjang = 4 Then
            NomorNota = ""
        End If

        MaxID = "" + (My.Settings.KodeCabang + "") + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") + NomorNota + Sisipan.ToString
        PB_Head.Text = MaxID

        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reserves the header number by inserting a row with only No_Trx and Kas_ID. INSERT_PB_Header
    ''' later fills in the rest with an UPDATE, and FormClosed deletes the row if no save used it. A
    ''' failure here only shows a message, and the later UPDATE would then match no row and change
    ''' nothing.
    ''' </summary>
    Sub INS_NUM_PB()
        Dim cmdInsPB_Num As New SqlCommand
        With cmdInsPB_Num
            .Connection = CONN.Open
            .CommandText = ("Insert Into PIUTANG_B_Header (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)")
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)

            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads customer details by txtNo_ID, which CEK_Rekening fills, so this must run after
    ''' CEK_Rekening.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim cmdCek As New SqlCommand
        With cmdCek
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)

            Try
                Reader = cmdCek.ExecuteReader
                If Reader.Read Then
                    txtNo_Identitas.Text = Reader.Item("No_Identitas")
                    txtNama.Text = Reader.Item("Nama_Nasabah")
                    txtAlamat.Text = Reader.Item("Alamat")
                    txtKota.Text = Reader.Item("Kota")
                    txtPekerjaan.Text = Reader.Item("Pekerjaan")
                    txtPhone.Text = Reader.Item("Telephone")
                    txtTempat_L.Text = Reader.Item("TempatLahir")
                    txtTanggal_L.Text = Reader.Item("TanggalLahir")
                    txtAgama.Text = Reader.Item("Agama")
                    txtSex.Text = Reader.Item("Sex")
                End If
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
            End Try
        End With

        ' Unticking fires chkTunggakan_CheckedChanged only when the box was ticked, and that
        ' handler reloads arrears from the database. GET_NO_Angsuran then recomputes the
        ' installment number in the normal, unticked mode.
        chkTunggakan.Checked = False

        GET_NO_Angsuran()
    End Sub

    ''' <summary>
    ''' Loads the loan record for txtNo_Rek: customer ID, type, rate, realization date, term, due
    ''' date, loan amount and remaining balance. It then labels the term and rate units by loan type
    ''' and fetches the arrears.
    ''' </summary>
    Sub CEK_Rekening()
        Dim cmdCek As New SqlCommand
        With cmdCek
            .Connection = CONN.Open
            .CommandText = "Select * From Piutang_B_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)

            Try
                Reader = cmdCek.ExecuteReader
                If Reader.Read Then
                    txtNo_ID.Text = Reader.Item("No_ID")
                    Jenis = Reader.Item("Jenis")

                    ' The rate is shown with two decimals, and the amounts as whole numbers with
                    ' thousands grouping; later steps parse these formatted texts back into
                    ' numbers.
                    txtBunga.Text = Format(CDec(Reader.Item("Bunga")), "###,##0.#0")
                    dtRealisasi.Value = Reader.Item("Realisasi")
                    txtJW2.Text = Reader.Item("JW")
                    dtJT_New.Value = Reader.Item("JT")
                    txtPinjaman.Text = Format(CDec(Reader.Item("Pinjaman")), "###,##0")
                    txtSisa.Text = Format(CDec(Reader.Item("Sisa")), "###,##0")

                    ' Contains is used rather than equality, so any type text containing "Harian"
                    ' or "Mingguan" matches, and every other type is treated as monthly. Daily
                    ' loans still show their rate per month.
                    If Jenis.Contains("Harian") Then
                        lblJW.Text = "Hari"
                        lblJW2.Text = "Hari"
                        lblSukuBunga.Text = "% Per Bulan"
                    ElseIf Jenis.Contains("Mingguan") Then
                        lblJW.Text = "Minggu"
                        lblJW2.Text = "Minggu"
                        lblSukuBunga.Text = "% Per Minggu"
                    Else
                        lblJW.Text = "Bulan"
                        lblJW2.Text = "Bulan"
                        lblSukuBunga.Text = "% Per Bulan"
                    End If

                    ' Arrears are fetched only once the account is found. This fills the three
                    ' arrears fields, the total and the bill.
                    CEK_Tunggakan()

                    ' Locks the account number so it cannot drift from the loaded data, and moves
                    ' focus to the added term.
                    txtNo_Rek.Enabled = False
                    txtJW.Enabled = True
                    txtJW.Select()
                Else
                    ' When no loan matches, only this message is shown, and the account field
                    ' stays enabled for another try.
                    MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                End If

                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills the three arrears fields from two database sources and sets the total and the bill to
    ''' their sum. Interest and penalty come from PIUTANG_B_Tunggakan_Bln_2, and the earlier
    ''' shortfall comes from Piutang_B_Kurang_Sum. Only the first row of each result is used, and a
    ''' missing row or an error leaves that part at 0.
    ''' </summary>
    Sub CEK_Tunggakan()
        Dim dBunga As Double = 0
        Dim dDenda As Double = 0
        Dim dLalu As Double = 0

        Dim cmdCekBunga As New SqlCommand

        With cmdCekBunga
            Try
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM PIUTANG_B_Tunggakan_Bln_2 WHERE No_Rek=@No_Rek"
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                Reader = .ExecuteReader

                If Reader.Read Then
                    ' Item returns Object, and += converts it by late binding. A DBNull column
                    ' throws into the catch, which leaves any amount not yet added at 0.
                    dBunga += Reader.Item("Bunga_Rp")
                    dDenda += Reader.Item("Denda")
                Else
                    dBunga += 0
                    dDenda += 0
                End If
                Reader.Close()

            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                dBunga += 0
                dDenda += 0
            End Try

            Try
                ' ----------------------- CEK TUNGGAKAN
                .Connection = CONN.Open
                .CommandText = "SELECT Jumlah FROM Piutang_B_Kurang_Sum WHERE No_Rek=@No_Rek"
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                Reader = .ExecuteReader
                If Reader.Read Then
                    dLalu += Reader.GetValue(0)
                Else
                    dLalu += 0
                End If
                Reader.Close()

            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                dLalu += 0
            End Try

            ' Each assignment here fires TextChanged, so HITUNG_MANUAL_TUNGGAKAN runs once per
            ' field before the totals below are set.
            txtTunggakanBunga.Text = Format(CDec(dBunga), "###,##0")
            txtTunggakanDenda.Text = Format(CDec(dDenda), "###,##0")

            txtTunggakanLalu.Text = Format(CDec(dLalu), "###,##0")
            ' Example: interest 150,000, penalty 20,000 and shortfall 30,000 give a total and a
            ' bill of 200,000. The admin fee is added later, in txtAdm_KeyDown.
            txtTunggakanTotal.Text = Format(CDec(dBunga + dDenda + dLalu), "###,##0")

            txtTagihan.Text = txtTunggakanTotal.Text
        End With
    End Sub

    ''' <summary>
    ''' The new due date is the realization date plus the original term (txtJW2) plus the added term
    ''' (txtJW), counted in the loan's unit. Example for a monthly loan: a term of 12 plus 6 gives
    ''' the realization date plus 18 months. txtJW_KeyDown calls this only when txtJW is not empty.
    ''' </summary>
    Sub HITUNG_JT()
        Dim JW2 As Integer = txtJW2.Text
        Dim JW As Integer = txtJW.Text

        If txtJW.Text = "" Then
            txtJW.Text = 0
            JW = 0
        Else
            JW = txtJW.Text
        End If

        If Jenis.Contains("Harian") Then
            dtJT_New.Text = DateAdd(DateInterval.Day, JW2 + JW, dtRealisasi.Value.Date)
        ElseIf Jenis.Contains("Mingguan") Then
            ' "ww" is the week interval for DateAdd, so weekly loans move the date by whole weeks.
            dtJT_New.Text = DateAdd("ww", JW2 + JW, dtRealisasi.Value.Date)
        Else
            dtJT_New.Text = DateAdd(DateInterval.Month, JW2 + JW, dtRealisasi.Value.Date)
        End If
    End Sub

    ''' <summary>
    ''' Resets every input and derived field. It leaves the reserved numbers and the placeholder
    ''' header row as they are.
    ''' </summary>
    Sub CLEAR_Text()
        txtNo_Rek.Text = ""
        txtJW.Text = ""

        txtNo_ID.Text = ""
        txtNo_Identitas.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtKota.Text = ""
        txtPekerjaan.Text = ""
        txtPhone.Text = ""
        txtTempat_L.Text = ""
        txtTanggal_L.Text = ""
        txtAgama.Text = ""
        txtSex.Text = ""

        txtBunga.Text = ""
        dtRealisasi.Value = Date.Today.Date
        txtJW2.Text = ""

        txtPinjaman.Text = 0
        txtSisa.Text = 0
        ' The arrears fields are set to 0 before the total and the bill are blanked. Each 0 fires
        ' HITUNG_MANUAL_TUNGGAKAN, which writes "0" into the total and the bill, and the later
        ' lines then empty them; reordering these lines would leave "0" showing.
        txtTunggakanBunga.Text = 0
        txtTunggakanDenda.Text = 0
        txtTunggakanLalu.Text = 0

        txtAdm.Text = ""
        txtTunggakanTotal.Text = ""
        txtTagihan.Text = ""
        txtCash.Text = ""
        txtPiutang.Text = ""
        txtSaldo.Text = ""
    End Sub

    Sub Disable_Content()
        txtNo_Rek.Enabled = False
    End Sub

    Sub Enable_Content()
        txtNo_Rek.Enabled = True
    End Sub

    ''' <summary>
    ''' Counts how many installments the extension covers. It takes the whole months from the
    ''' account's latest Tgl_Angsuran in PIUTANG_B_Header to today, or from the realization date
    ''' when the account has no installments yet.
    ''' </summary>
    Sub CEK_Max_Angsuran()
        Dim Selisih As Integer
        ' Cek Tanggal Angsuran Terakhir :
        Dim cmdCekMaxAngsuran As New SqlCommand("SELECT MAX([Tgl_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        cmdCekMaxAngsuran.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim Num As Object = cmdCekMaxAngsuran.ExecuteScalar

        If Num Is DBNull.Value Then
            ' DateDiff by month counts the calendar-month boundaries crossed, not full 30-day
            ' spans.
            Selisih = DateDiff(DateInterval.Month, dtRealisasi.Value.Date, Date.Today.Date)
        Else
            Dim EX_DATE As Date = Num
            Selisih = DateDiff(DateInterval.Month, EX_DATE, Date.Today.Date)
        End If

        ' Zero or a negative count (same month, or a date in the future) is raised to 1. Example:
        ' a last installment three months back gives 3.
        If Selisih <= 0 Then
            Jumlah_Angsuran = 1
        Else
            Jumlah_Angsuran = Selisih
        End If
    End Sub

    ''' <summary>
    ''' Derives the header's installment number and due date from the account's highest No_Angsuran.
    ''' It calls CEK_Max_Angsuran first, because Jumlah_Angsuran feeds the unticked case below.
    ''' </summary>
    Sub GET_NO_Angsuran()
        CEK_Max_Angsuran()
        Dim AngsuranTerakhir As Integer
        ' Cek Nomor Angsuran Terakhir :
        Dim cmdCekMaxAngsuran As New SqlCommand("SELECT MAX([No_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        cmdCekMaxAngsuran.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim Num As Object = cmdCekMaxAngsuran.ExecuteScalar
        Dim Maxid As String

        If Num Is DBNull.Value Then
            ' With no installments yet, the next number is 1.
            AngsuranTerakhir = 1
        Else
            Maxid = Num
            ' Remove(0, 0) removes nothing, so the whole stored value is parsed as the number.
            AngsuranTerakhir = Maxid.Remove(0, 0)
            AngsuranTerakhir += 1
        End If

        ' Unticked, the number jumps to the last of the Jumlah_Angsuran installments covered.
        ' Example: highest 4 and Jumlah_Angsuran 3 give next 5, then 5 + 2 = 7, and a due date of
        ' the realization date plus 7 months.
        If chkTunggakan.Checked = False Then
            Nomor_Angsuran = AngsuranTerakhir + (Jumlah_Angsuran - 1)
            Tanggal_Angsuran = DateAdd(DateInterval.Month, Nomor_Angsuran, dtRealisasi.Value.Date)
        Else
            ' Ticked, the number stays at the current highest one (0 if none) instead of
            ' advancing.
            Nomor_Angsuran = AngsuranTerakhir - 1
            Tanggal_Angsuran = DateAdd(DateInterval.Month, Nomor_Angsuran, dtRealisasi.Value.Date)
        End If

    End Sub

    ' Insert Perpanjangan
    Sub INSERT_Perpanjang()
        ' Writes the extension row. The INSERT names no columns, so the 17 values must match the
        ' table's column order exactly. Amounts are parsed from thousands-grouped text with
        ' Convert.ToDecimal under the current culture, and an empty field, such as an admin fee
        ' never confirmed with Enter, throws and sets Perpanjang_Gagal.
        Dim cmdInsert As New SqlCommand
        ' Reset on each attempt so that a failure in an earlier save does not block this one.
        Perpanjang_Gagal = False

        Try
            With cmdInsert
                .Connection = CONN.Open
                .Parameters.Clear()

                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
                .Parameters.AddWithValue("@JW", Convert.ToDecimal(txtJW.Text))
                ' Saldo_Lalu is the remaining balance before the extension; @Saldo is that balance
                ' plus the unpaid part of the bill.
                .Parameters.AddWithValue("@Saldo_Lalu", Convert.ToDecimal(txtSisa.Text))
                .Parameters.AddWithValue("@Administrasi", Convert.ToDecimal(txtAdm.Text))
                .Parameters.AddWithValue("@Tagihan", Convert.ToDecimal(txtTagihan.Text))
                .Parameters.AddWithValue("@Cash", Convert.ToDecimal(txtCash.Text))
                .Parameters.AddWithValue("@Piutang", Convert.ToDecimal(txtPiutang.Text))
                .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo.Text))
                .Parameters.AddWithValue("@PB_Head", PB_Head.Text)
                .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
                .Parameters.AddWithValue("@User_ID", User_ID)
                .Parameters.AddWithValue("@T_Bunga", Convert.ToDecimal(txtTunggakanBunga.Text))
                .Parameters.AddWithValue("@T_Denda", Convert.ToDecimal(txtTunggakanDenda.Text))
                .Parameters.AddWithValue("@T_Lalu", Convert.ToDecimal(txtTunggakanLalu.Text))
                .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)

                .CommandText = "INSERT INTO Piutang_B_Perpanjang VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@JW,@Saldo_Lalu,@Administrasi,@Tagihan,@Cash,@Piutang,@Saldo,@PB_Head,@Jurnal_ID,@User_ID,@T_Bunga,@T_Denda,@T_Lalu,@Kas_ID)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox("ERROR INSERT Perpanjangan " + ex.Message, MsgBoxStyle.Critical)
            Perpanjang_Gagal = True
        End Try
    End Sub

    ' Insert Angsuran Baru Pada PB_Header
    Sub INSERT_PB_Header()
        ' Completes the placeholder header row reserved by INS_NUM_PB, using an UPDATE keyed on
        ' PB_Head. Errors here only show a message; unlike INSERT_Perpanjang it sets no flag, so
        ' the save goes on to log and clear.
        Dim cmdInsert As New SqlCommand

        Try
            With cmdInsert
                .Connection = CONN.Open
                .Parameters.Clear()

                .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)

                .Parameters.AddWithValue("@No_Angsuran", Nomor_Angsuran)
                .Parameters.AddWithValue("@Tgl_Bayar", dtTanggal.Value.Date)
                ' Unticked, the installment date is the transaction date; ticked, it is
                ' Tanggal_Angsuran from GET_NO_Angsuran.
                If chkTunggakan.Checked = False Then
                    .Parameters.AddWithValue("@Tgl_Angsuran", dtTanggal.Value.Date)
                Else
                    .Parameters.AddWithValue("@Tgl_Angsuran", Tanggal_Angsuran)
                End If

                ' The unpaid part of the bill is stored negated. Example: bill 210,000 and cash
                ' 160,000 give txtPiutang 50,000 and Pokok -50,000.
                .Parameters.AddWithValue("@Pokok", -1 * Convert.ToDecimal(txtPiutang.Text))
                ' Bunga includes the earlier shortfall, and Denda includes the admin fee. When the
                ' fields were filled in order, Bunga plus Denda equals the bill, and adding the
                ' negative Pokok gives the cash in Jumlah: 180,000 + 30,000 - 50,000 = 160,000.
                .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtTunggakanBunga.Text) + Convert.ToDecimal(txtTunggakanLalu.Text))
                .Parameters.AddWithValue("@Denda", Convert.ToDecimal(txtTunggakanDenda.Text) + Convert.ToDecimal(txtAdm.Text))
                .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtCash.Text))
                .Parameters.AddWithValue("@Jurnal_ID", "Auto")
                ' Example text: "Perpanjangan 3 X Angsuran" when three installments are covered.
                .Parameters.AddWithValue("@Keterangan", "Perpanjangan " & Jumlah_Angsuran & " X Angsuran")
                .Parameters.AddWithValue("@User_ID", "" & (User_ID & "") & "")

                .CommandText = "UPDATE PIUTANG_B_Header SET No_Trx=@No_Trx,No_Rek=@No_Rek,No_Angsuran=@No_Angsuran,Tgl_Bayar=@Tgl_Bayar,Tgl_Angsuran=@Tgl_Angsuran,Pokok=@Pokok,Bunga=@Bunga,Denda=@Denda,Jumlah=@Jumlah,Jurnal_ID=@Jurnal_ID, Keterangan=@Keterangan, User_ID=@User_ID WHERE No_Trx=@No_Trx"

                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox("ERROR Insert PB_Head " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the extension row under the current txtNo_Trx. On close this is the unused number
    ''' from the latest FIRST_LOAD, so rows saved under earlier numbers are kept.
    ''' </summary>
    Sub DELETE_Perpanjang()
        Dim cmdDelete As New SqlCommand

        With cmdDelete
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Perpanjang Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With

        Try
            cmdDelete.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the header row under the current PB_Head, which removes the placeholder reserved by
    ''' INS_NUM_PB.
    ''' </summary>
    Sub DELETE_PB_Head()
        Dim cmdDelete As New SqlCommand

        With cmdDelete
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Header Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
        End With

        Try
            cmdDelete.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" + ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' No journal number is generated here. The extension row takes the literal "Auto" from this
    ''' field, and INSERT_PB_Header writes "Auto" directly.
    ''' </summary>
    Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Fills the receipt's parameters from the screen. Each block repeats one pattern: look up the
    ''' named parameter, take its current values, add one discrete value and apply it. Most amounts
    ''' are passed as the formatted text shown on screen, and the report's parameter names must
    ''' match these strings.
    ''' </summary>
    Sub GET_PARAMETER()

        'Call fungsi Get_System
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Refreshes Naper, Alamat and Telpon from the System table before the blocks below use
        ' them.
        GET_System()

        'Naper
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Alamat
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Telpon
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'No_Rek
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Nama
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'J_Pinjaman
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah_Pinjaman")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtPinjaman.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        'Saldo_Lalu
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo_Lalu")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtSisa.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'No_Trx
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = PB_Head.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Tgl_Trx
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Tgl_Angsuran
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Angsuran")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Tanggal_Angsuran
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Pokok
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Pokok")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtPiutang.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Bunga
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Bunga")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Interest on the receipt is the current arrears interest plus the earlier shortfall, the
        ' same sum written to the header's Bunga.
        crParameterDiscreteValue.Value = Convert.ToDecimal(txtTunggakanBunga.Text) + Convert.ToDecimal(txtTunggakanLalu.Text)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Denda
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Denda")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtTunggakanDenda.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Administrasi
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Adm")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtAdm.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Jumlah
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtTagihan.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'Cash
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Cash")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtCash.Text
        ' The amount in words is built here from the cash, converted to a whole number by CLng
        ' (e.g. "160,000" becomes 160000), and is passed in the last block, so this line must stay
        ' before that block.
        Bilangan = Terbilang(CLng(Convert.ToDecimal(Convert.ToDecimal(txtCash.Text)))) + " Rupiah"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Saldo
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtSaldo.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'JW
        crParameterFieldLocation = crParameterFieldDefinitions.Item("JW")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJW.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'JT_NEW
        crParameterFieldLocation = crParameterFieldDefinitions.Item("JT")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = dtJT_New.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Jurnal_ID
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        'Terbilang
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone into shared variables; when there are several
    ''' rows, the last one read wins. On any error all three become "-".
    ''' </summary>
    Sub GET_System()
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
    ''' Enter on an empty account opens the search list, as does F5. Otherwise, with AutoNum on, the
    ''' number is left-padded with zeros to 8 characters before the lookup, e.g. "123" becomes
    ''' "00000123".
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                End If

                ' CEK_Rekening sets txtNo_ID, which CEK_Nasabah reads, so this order is required.
                CEK_Rekening()
                CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub PB_Perpanjang_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removes rows under the numbers now on screen: the placeholder header row from FIRST_LOAD
        ' and any extension row with that number. After a save these are the fresh, unused
        ' numbers.
        DELETE_Perpanjang()
        DELETE_PB_Head()
    End Sub

    Private Sub PB_Perpanjang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        FIRST_LOAD()
    End Sub

    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With an empty term nothing happens and focus stays here, so HITUNG_JT never gets an
            ' empty field from this handler.
            If txtJW.Text = "" Then
                Exit Sub
            Else
                HITUNG_JT()
                txtAdm.Select()
            End If
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' OkCancel (1) plus AbortRetryIgnore (2) add up to 3, the YesNoCancel style, so the
        ' buttons are Yes, No and Cancel. Yes prints and then saves, No saves without printing,
        ' and Cancel stops.
        Msg = MsgBox("Print Bukti?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore)
        If Msg = vbCancel Then Exit Sub

        If Msg = vbYes Then
            ReportType = "Nota Piutang"
            GET_System()

            Select Case ReportType
                Case "Nota Piutang"
                    ' Closes any previously loaded report before loading the receipt layout.
                    ' Parameters must be set after the load and before printing.
                    cryRpt.Close()
                    cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nota_Perpanjang.rpt")
                    GET_PARAMETER()
                    Call CrDBLogin()
                    CR.ReportSource = cryRpt

                    ' Prints one copy of the receipt, uncollated.
                    cryRpt.PrintToPrinter(1, False, 1, 0)
            End Select
        End If

        ' Printing above reads the values on screen, so it must come before CLEAR_Text. Errors
        ' inside INSERT_Perpanjang are shown, and the save then stops before the header update.
        INSERT_Perpanjang()
        If Perpanjang_Gagal Then Exit Sub
        INSERT_PB_Header()
        ' Logged after both writes; an error in the header update does not prevent this entry.
        LOG("Insert", "Perpanjangan Kredit", txtNo_Trx.Text, txtPiutang.Text, txtNo_Rek.Text & "Tambah JW:" & txtJW.Text)
        CLEAR_Text()

        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()

        Status = "New"
        ' Reserves new numbers and a new placeholder row for the next transaction. The saved rows
        ' keep their old numbers, so closing the form will not delete them.
        FIRST_LOAD()
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        ' Clears only the screen; the reserved numbers and the placeholder row are kept for the
        ' next entry.
        CLEAR_Text()

        btnSimpan.Enabled = False
        btnBatal.Enabled = False

        Status = "New"
        Posted = False
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        ' In "Basic" mode the search list is shown without an MDI parent; otherwise it opens
        ' inside MDI_Parent.
        With PB_Nasabah_List
            .Status_Form = "From Perpanjang"
            If Mode = "Basic" Then
            Else
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter confirms the admin fee: empty becomes 0, and any other value is reformatted with
    ''' thousands grouping.
    ''' </summary>
    Private Sub txtAdm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdm.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAdm.Text = "" Then
                txtAdm.Text = 0
            Else
                txtAdm.Text = Format(CDec(txtAdm.Text), "###,##0")
            End If

            ' The bill is the admin fee plus the arrears total. Example: 10,000 + 200,000 =
            ' 210,000. Editing an arrears field afterwards resets the bill to the arrears total
            ' alone, so Enter must be pressed here again.
            txtTagihan.Text = Format(Convert.ToDecimal(txtAdm.Text) + Convert.ToDecimal(txtTunggakanTotal.Text), "###,##0")
            txtCash.Select()
        End If
    End Sub

    Private Sub txtCash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCash.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCash.Text = "" Then
                txtCash.Text = 0
            Else
                txtCash.Text = Format(CDec(txtCash.Text), "###,##0")
            End If

            ' Unpaid is the bill minus the cash, and the new balance is the remaining balance plus
            ' the unpaid part. Example: bill 210,000 and cash 160,000 give 50,000 unpaid, and a
            ' remaining 1,000,000 gives 1,050,000. Cash above the bill makes the unpaid part
            ' negative and lowers the balance.
            txtPiutang.Text = Format(Convert.ToDecimal(txtTagihan.Text) - Convert.ToDecimal(txtCash.Text), "###,##0")
            txtSaldo.Text = Format(Convert.ToDecimal(txtSisa.Text) + Convert.ToDecimal(txtPiutang.Text), "###,##0")

            ' Save and Cancel become available only after the cash is confirmed, the last derived
            ' step.
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        ' Opens the same receipt layout file that btnSimpan_Click prints.
        Sumber = Application.StartupPath & "\Report\rptPB_Nota_Perpanjang.rpt"
        Call Edit_layout()
    End Sub

    ''' <summary>
    ''' Recomputes the arrears total and the bill from the three arrears fields, treating empty as
    ''' 0. Formatted text such as "150,000" converts to Double implicitly, and the admin fee is not
    ''' included in the result.
    ''' </summary>
    Sub HITUNG_MANUAL_TUNGGAKAN()
        Dim dtb As Double
        Dim dtd As Double
        Dim dtl As Double

        If txtTunggakanBunga.Text = "" Then
            dtb = 0
        Else
            dtb = txtTunggakanBunga.Text
        End If

        If txtTunggakanDenda.Text = "" Then
            dtd = 0
        Else
            dtd = txtTunggakanDenda.Text
        End If

        If txtTunggakanLalu.Text = "" Then
            dtl = 0
        Else
            dtl = txtTunggakanLalu.Text
        End If

        Dim TOT As Double = dtb + dtd + dtl
        txtTunggakanTotal.Text = Format(CDec(TOT), "###,##0")

        txtTagihan.Text = Format(CDec(TOT), "###,##0")

        ' Runs on every change to any of the three arrears fields, including changes made by code;
        ' only a change typed by hand, in the field that has focus, writes a log entry.
        If txtTunggakanBunga.Focused OrElse txtTunggakanDenda.Focused OrElse txtTunggakanLalu.Focused Then
            LOG("Edit", "Perpanjangan Kredit", txtNo_Rek.Text, 0, "Tunggakan sebelumnya dirubah")
        End If
    End Sub

    ''' <summary>
    ''' Each of the three arrears fields recalculates on any change, including values written by
    ''' CEK_Tunggakan, CLEAR_Text and chkTunggakan_CheckedChanged.
    ''' </summary>
    Private Sub txtTunggakanBunga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTunggakanBunga.TextChanged
        HITUNG_MANUAL_TUNGGAKAN()
    End Sub

    Private Sub txtTunggakanDenda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTunggakanDenda.TextChanged
        HITUNG_MANUAL_TUNGGAKAN()
    End Sub

    Private Sub txtTunggakanLalu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTunggakanLalu.TextChanged
        HITUNG_MANUAL_TUNGGAKAN()
    End Sub

    ''' <summary>
    ''' Ticked, the arrears are zeroed and locked, and the installment number stays at the current
    ''' highest instead of advancing. Unticked, the number is recomputed and the arrears are
    ''' reloaded from the database, which discards any hand edits.
    ''' </summary>
    Private Sub chkTunggakan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTunggakan.CheckedChanged
        If chkTunggakan.Checked = True Then
            txtTunggakanBunga.Text = 0
            txtTunggakanDenda.Text = 0
            txtTunggakanLalu.Text = 0

            txtTunggakanBunga.Enabled = False
            txtTunggakanDenda.Enabled = False
            txtTunggakanLalu.Enabled = False

            GET_NO_Angsuran()
            HITUNG_MANUAL_TUNGGAKAN()

        Else
            GET_NO_Angsuran()
            CEK_Tunggakan()

            txtTunggakanBunga.Enabled = True
            txtTunggakanDenda.Enabled = True
            txtTunggakanLalu.Enabled = True
        End If
    End Sub

End Class
