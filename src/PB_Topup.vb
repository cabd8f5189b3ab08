' Runs a loan top-up and extension entry screen. At load it works out the next transaction numbers
' for the extension table and the installment header table, then inserts a header row that holds
' its number. Pressing Enter in the account box loads the loan, its arrears and the borrower. The
' term, admin and cash boxes are then filled in order, and each Enter recalculates the bill, the
' amount added to principal and the new balance. Saving can print a Crystal receipt, then inserts
' the extension row and fills in the reserved header row. Closing the screen deletes the rows that
' still carry the current numbers.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Reflection

Public Class PB_Topup
    ''' <summary>
    ''' Set to "New" after a save or a cancel. Nothing in this class reads it.
    ''' </summary>
    Public Status As String
    Dim Saldo_Lalu, Nominal, Saldo As Double
    Dim PB_NoTrx As String
    ''' <summary>
    ''' Jumlah_Angsuran is the count of months owed, filled by CEK_Max_Angsuran and never below 1.
    ''' Nomor_Angsuran is the installment number that GET_NO_Angsuran derives from it and that
    ''' INSERT_PB_Header stores.
    ''' </summary>
    Dim Jumlah_Angsuran, Nomor_Angsuran As Integer
    ''' <summary>
    ''' The due date of installment Nomor_Angsuran, counted in months from the realisation date. The
    ''' header row uses it only when chkTunggakan is ticked, but the receipt's Tgl_Angsuran
    ''' parameter always uses it.
    ''' </summary>
    Dim Tanggal_Angsuran As Date
    ''' <summary>
    ''' The product type text read by CEK_Rekening. It picks the unit labels and the unit that
    ''' HITUNG_JT adds, so it must be loaded before HITUNG_JT runs.
    ''' </summary>
    Dim Jenis As String
    ''' <summary>
    ''' Set by INSERT_Perpanjang and checked by btnSimpan_Click before it writes the header row and
    ''' the log entry.
    ''' </summary>
    Dim Perpanjang_OK As Boolean
    ''' <summary>
    ''' GET_NUM_PB must run before INS_NUM_PB, because the insert takes the header number from
    ''' PB_Head.Text. The same sequence runs again after each save, which reserves a fresh pair of
    ''' numbers.
    ''' </summary>
    Public Sub FIRST_LOAD()
        GET_NUM()
        GET_NUM_PB()
        GET_NUM_JURNAL()
        INS_NUM_PB()
        btnSimpan.Text = "Save"

        txtNo_Rek.Select()
    End Sub
    ''' <summary>
    ''' Builds the next extension number as branch code, computer ID, the date as yyMMdd, and a
    ''' four-digit counter. It finds the highest existing number with today's prefix and adds one,
    ''' so numbering restarts at 0001 each day for each computer.
    ''' </summary>
    Public Sub GET_NUM()
        'Auto NUM untuk mendapatkan nomor secara otomatis
        'dengan kombinasi Tgl, bulan, tahun kemudian nomor urut.
        'Untuk mendapatkan nomor baru secara otomatis

        Dim Maxnum As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Piutang_B_Perpanjang WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' The trailing % turns the prefix into a LIKE pattern, so MAX only looks at today's
        ' numbers for this branch and computer.
        Maxnum.Parameters.AddWithValue("@Prefix", (My.Settings.KodeCabang) & (My.Settings.IDKomputer) & Format(Today, "yyMMdd") & "%")
        'CREATE NUMBER
        Dim sResult As String
        Dim nLen As Integer
        Dim sNum As String
        Dim varNum As Object
        Dim varNumTerakhir As Integer
        varNum = Maxnum.ExecuteScalar
        ' MAX over no matching rows returns one NULL, so the first number of the day starts the
        ' counter at 1.
        If varNum Is DBNull.Value Then
            varNumTerakhir = 1
            sNum = 1
        Else
            ' Drops the first eight characters and reads the rest as the counter. The counter is
            ' only found correctly when the branch code, computer ID and date together take up
            ' exactly eight characters.
            varNumTerakhir = varNum.Remove(0, 8)
            varNumTerakhir = varNumTerakhir + 1
            sNum = varNumTerakhir.ToString
        End If
        nLen = sNum.Length
        '
        If nLen = 1 Then
            sResult = "000"
        ElseIf nLen = 2 Then
            sResult = "00"
        ElseIf nLen = 3 Then
            sResult = "0"
        ElseIf nLen = 4 Then
            sResult = ""
        End If
        ' The date is formatted again here rather than reused from the query prefix, so a run that
        ' crosses midnight can build a number under a different prefix than the one searched.
        sNum = (My.Settings.KodeCabang & "") & My.Settings.IDKomputer & Format(DateTime.Today, "yyMMdd") & sResult & varNumTerakhir.ToString
        txtNo_Trx.Text = sNum
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Uses the same numbering scheme as GET_NUM, but counts against the installment header table
    ''' and writes the result to PB_Head.
    ''' </summary>
    Public Sub GET_NUM_PB()
        'Auto NUM untuk mendapatkan nomor secara otomatis
        'dengan kombinasi Tgl, bulan, tahun kemudian nomor urut.
        'Untuk mendapatkan nomor baru secara otomatis

        Dim Maxnum As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Header WHERE No_Trx LIKE @Prefix", CONN.Open)
        Maxnum.Parameters.AddWithValue("@Prefix", (My.Settings.KodeCabang) & (My.Settings.IDKomputer) & Format(Today, "yyMMdd") & "%")
        'CREATE NUMBER
        Dim sResult As String
        Dim nLen As Integer
        Dim sNum As String
        Dim varNum As Object
        Dim varNumTerakhir As Integer
        varNum = Maxnum.ExecuteScalar
        If varNum Is DBNull.Value Then
            varNumTerakhir = 1
            sNum = 1
        Else
            varNumTerakhir = varNum.Remove(0, 8)
            varNumTerakhir = varNumTerakhir + 1
            sNum = varNumTerakhir.ToString
        End If
        nLen = sNum.Length
        '
        If nLen = 1 Then
            sResult = "000"
        ElseIf nLen = 2 Then
            sResult = "00"
        ElseIf nLen = 3 Then
            sResult = "0"
        ElseIf nLen = 4 Then
            sResult = ""
        End If
        sNum = (My.Settings.KodeCabang & "") & My.Settings.IDKomputer & Format(DateTime.Today, "yyMMdd") & sResult & varNumTerakhir.ToString
        PB_Head.Text = sNum
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Inserts a header row holding only the number and the default cash account. The next
    ''' GET_NUM_PB then sees this number as taken. INSERT_PB_Header later fills in the rest of this
    ''' row by updating it.
    ''' </summary>
    Public Sub INS_NUM_PB()
        Dim InsCmd As New SqlCommand
        With InsCmd
            .Connection = CONN.Open
            .CommandText = "Insert Into PIUTANG_B_Header (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch myerror As Exception
                ' A failed insert is only shown. PB_Head keeps its number even though no row holds
                ' it.
                MsgBox(MethodBase.GetCurrentMethod.Name & " " & myerror.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Reads the borrower by txtNo_ID, which CEK_Rekening fills. Any error, such as a null column,
    ''' is shown and leaves the remaining fields as they were.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim CekRekCon As New SqlClient.SqlCommand
        With CekRekCon
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            Try
                Reader = CekRekCon.ExecuteReader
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
                MsgBox(MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With

        ' If the box was ticked, this change fires chkTunggakan_CheckedChanged. That handler
        ' renumbers the installment, reloads the arrears from the database and unlocks the arrears
        ' boxes. If the box was already clear, nothing fires.
        chkTunggakan.Checked = False
        ' Runs after CEK_Rekening has set dtRealisasi, which both installment-number calculations
        ' count from.
        GET_NO_Angsuran()

    End Sub
    ''' <summary>
    ''' Looks up the loan by account number and fills the loan fields, the unit labels and the
    ''' arrears. On success it locks the account box so the loaded loan cannot change until the
    ''' screen is cleared.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim CekRekCon As New SqlClient.SqlCommand
        With CekRekCon
            .Connection = CONN.Open
            .CommandText = "Select * From Piutang_B_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = .ExecuteReader
                If Reader.Read Then
                    txtNo_ID.Text = Reader.Item("No_ID")
                    Jenis = Reader.Item("Jenis")
                    txtBunga.Text = Format(CDec(Reader.Item("Bunga")), "###,##0.#0")
                    dtRealisasi.Value = Reader.Item("Realisasi")
                    txtJW2.Text = Reader.Item("JW")
                    ' Shows the current due date. HITUNG_JT later replaces it with the date for
                    ' the extended term.
                    dtJT_New.Value = Reader.Item("JT")
                    txtPinjaman.Text = Format(CDec(Reader.Item("Pinjaman")), "###,##0")
                    txtSisa.Text = Format(CDec(Reader.Item("Sisa")), "###,##0")
                    ' Daily loans show day units with a monthly rate. Weekly loans show week units
                    ' with a weekly rate. Any other type falls through to months. Contains is
                    ' case-sensitive.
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
                    ' Loads the arrears before the account box is locked, so the bill is already
                    ' filled when the cursor reaches txtSaldo.
                    CEK_Tunggakan()
                    txtNo_Rek.Enabled = False
                    txtJW.Enabled = True
                    txtSaldo.Select()
                Else
                    ' When no loan matches, txtNo_Rek stays enabled so the user can type again or
                    ' search.
                    MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                End If
                CONN.Close()
            Catch myerror As Exception
                MsgBox(MethodBase.GetCurrentMethod.Name & " " & myerror.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Fills the arrears boxes from two sources. Interest and penalty come from the arrears view,
    ''' and the earlier shortfall comes from the shortfall sum. The bill starts as their total. Each
    ''' query has its own Try, so a failure in one shows a message and counts only that part as
    ''' zero.
    ''' </summary>
    Public Sub CEK_Tunggakan()
        Dim nBunga As Double = 0
        Dim nDenda As Double = 0
        Dim nAdm As Double = 0
        Dim CekTunggakan As New SqlCommand
        With CekTunggakan
            Try
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM PIUTANG_B_Tunggakan_Bln_2 WHERE No_Rek=@No_Rek"
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                Reader = .ExecuteReader
                ' Only the first row returned is used. An account with no arrears row counts as
                ' zero interest and zero penalty.
                If Reader.Read Then
                    nBunga += Reader.Item("Bunga_Rp")
                    nDenda += Reader.Item("Denda")
                Else
                    nBunga += 0
                    nDenda += 0
                End If
                Reader.Close()
            Catch ex As Exception
                MsgBox(MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                nBunga += 0
                nDenda += 0
            End Try
            Try
                .Connection = CONN.Open
                ' The shortfall from earlier payments goes into nAdm and appears as the previous
                ' arrears (txtTunggakanLalu), not as the admin fee.
                .CommandText = "SELECT Jumlah FROM Piutang_B_Kurang_Sum WHERE No_Rek=@No_Rek"
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                Reader = .ExecuteReader
                If Reader.Read Then
                    nAdm += Reader.GetValue(0)
                Else
                    nAdm += 0
                End If
                Reader.Close()
            Catch ex As Exception
                MsgBox(MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                nAdm += 0
            End Try

            ' Setting these boxes fires their TextChanged handlers. Each change of text
            ' recalculates the total.
            txtTunggakanBunga.Text = Format(CDec(nBunga), "###,##0")
            txtTunggakanDenda.Text = Format(CDec(nDenda), "###,##0")
            txtTunggakanLalu.Text = Format(CDec(nAdm), "###,##0")
            ' Set last, after the three boxes have each triggered a recalculation, so the total
            ' always ends up as the plain sum. For example, 100,000 interest, 20,000 penalty and
            ' 30,000 shortfall give 150,000.
            txtTunggakanTotal.Text = Format(CDec(nBunga + nDenda + nAdm), "###,##0")
            ' The bill starts without any admin fee. txtAdm_KeyDown adds the fee once Enter is
            ' pressed there.
            txtTagihan.Text = txtTunggakanTotal.Text

        End With
    End Sub
    ''' <summary>
    ''' The new due date is the realisation date plus the original term (txtJW2) plus the added term
    ''' (txtJW), in the loan's own unit. For example, a monthly loan with a term of 12 and 6 added
    ''' gets a due date 18 months after realisation.
    ''' </summary>
    Public Sub HITUNG_JT()
        '---di hitung, di muat di Txt
        Dim nLW2, nLW As Integer
        ' Both boxes are converted to Integer here. txtJW_KeyDown only calls this method when
        ' txtJW holds text.
        nLW2 = txtJW2.Text
        nLW = txtJW.Text
        If txtJW.Text = "" Then
            txtJW.Text = 0
            nLW = 0
        Else
            nLW = txtJW.Text
        End If
        If Jenis.Contains("Harian") Then
            dtJT_New.Text = DateAdd(DateInterval.Day, nLW2 + nLW, dtRealisasi.Value.Date)
        ElseIf Jenis.Contains("Mingguan") Then
            ' The "ww" interval adds whole weeks, which covers the weekly loans.
            dtJT_New.Text = DateAdd("ww", nLW2 + nLW, dtRealisasi.Value.Date)
        Else
            dtJT_New.Text = DateAdd(DateInterval.Month, nLW2 + nLW, dtRealisasi.Value.Date)
        End If

    End Sub
    ''' <summary>
    ''' Resets every entry box. It leaves the reserved numbers alone, which FIRST_LOAD replaces
    ''' after a save.
    ''' </summary>
    Public Sub CLEAR_Text()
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
        ' Each of these three changes fires HITUNG_MANUAL_TUNGGAKAN, which writes "0" into the
        ' total and the bill. The total and bill are then blanked a few lines below.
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
    Public Sub Disable_Content()
        txtNo_Rek.Enabled = False
    End Sub
    Public Sub Enable_Content()
        txtNo_Rek.Enabled = True
    End Sub
    ''' <summary>
    ''' Counts the calendar-month boundaries from the latest installment date on this account up to
    ''' today. If the account has no installment yet, it counts from the realisation date instead.
    ''' The result goes into Jumlah_Angsuran.
    ''' </summary>
    Public Sub CEK_Max_Angsuran()
        'Cek max date di PB_Head
        Dim Maxnum As New SqlCommand("SELECT MAX([Tgl_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        Maxnum.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim varNumTerakhir As Integer
        Dim varNum As Object
        varNum = Maxnum.ExecuteScalar
        If varNum Is DBNull.Value Then
            varNumTerakhir = DateDiff(DateInterval.Month, dtRealisasi.Value.Date, Date.Today.Date)
        Else
            Dim TGL_Angsuran As Date
            TGL_Angsuran = varNum
            varNumTerakhir = DateDiff(DateInterval.Month, TGL_Angsuran, Date.Today.Date)
        End If
        ' A count of zero or less, such as an installment dated this month or in the future, is
        ' raised to 1. This keeps GET_NO_Angsuran from moving the number backwards.
        If varNumTerakhir > 0 Then
            Me.Jumlah_Angsuran = varNumTerakhir
        Else
            Me.Jumlah_Angsuran = 1
        End If
    End Sub
    ''' <summary>
    ''' Works out Nomor_Angsuran and Tanggal_Angsuran from the highest installment number on the
    ''' account. CEK_Max_Angsuran must refresh Jumlah_Angsuran first, which is why it is called at
    ''' the start.
    ''' </summary>
    Public Sub GET_NO_Angsuran()
        CEK_Max_Angsuran()
        Dim Maxnum As New SqlCommand("SELECT MAX([No_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        Maxnum.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        'CREATE NUMBER
        Dim varNumTerakhir As Integer
        Dim varNum As Object
        varNum = Maxnum.ExecuteScalar
        If varNum Is DBNull.Value Then
            varNumTerakhir = 1
        Else
            Dim Num As String
            Num = varNum
            ' Removing zero characters leaves the text unchanged, so the stored number is
            ' converted to Integer as a whole.
            varNumTerakhir = Num.Remove(0, 0)
            varNumTerakhir = varNumTerakhir + 1
        End If
        If chkTunggakan.Checked = False Then
            ' With arrears in use, the number skips ahead one step per month owed. For example, if
            ' the last installment was 5 and three months have passed, the next is 6 and the
            ' stored number is 6 + 2 = 8, due eight months after realisation.
            Nomor_Angsuran = varNumTerakhir + (Jumlah_Angsuran - 1)
            Tanggal_Angsuran = DateAdd(DateInterval.Month, Nomor_Angsuran, dtRealisasi.Value.Date)
        Else
            ' With the box ticked, the number goes back to the last existing installment (5 in the
            ' same example), or 0 for an account with none.
            Nomor_Angsuran = varNumTerakhir - 1
            Tanggal_Angsuran = DateAdd(DateInterval.Month, Nomor_Angsuran, dtRealisasi.Value.Date)
        End If

    End Sub
    ''' <summary>
    ''' Writes the extension row from the current boxes. Every amount box must hold text that
    ''' Convert.ToDecimal can read, so an empty box fails the insert through the catch below.
    ''' </summary>
    Public Sub INSERT_Perpanjang()
        'Insert Perpanjang
        Dim InsCmd As New SqlCommand
        Try
            With InsCmd
                .Connection = CONN.Open
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@Tgl_Trx", dtTanggal.Value.Date)
                .Parameters.AddWithValue("@JW", Convert.ToDecimal(txtJW.Text))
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

                ' The insert gives no column list, so the 17 values must match the column order of
                ' Piutang_B_Perpanjang exactly.
                .CommandText = "INSERT INTO Piutang_B_Perpanjang " & _
                                "VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@JW,@Saldo_Lalu,@Administrasi," & _
                                "@Tagihan,@Cash,@Piutang,@Saldo,@PB_Head,@Jurnal_ID,@User_ID,@T_Bunga," & _
                                "@T_Denda,@T_Lalu,@Kas_ID)"
                .ExecuteNonQuery()
                Perpanjang_OK = True
            End With
        Catch myerror As Exception
            ' The error is shown and not rethrown; Perpanjang_OK is set to False, so btnSimpan
            ' stops before INSERT_PB_Header and the log entry.
            Perpanjang_OK = False
            MsgBox("ERROR INSERT Perpanjangan " & myerror.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fills in the header row that INS_NUM_PB reserved, found by the PB_Head number. An error here
    ''' is only shown, and btnSimpan_Click still writes the log entry and clears the screen
    ''' afterwards.
    ''' </summary>
    Public Sub INSERT_PB_Header()
        Dim InsCmd As New SqlCommand
        Try
            With InsCmd
                .Connection = CONN.Open
                .Parameters.Clear()
                .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                .Parameters.AddWithValue("@No_Angsuran", Nomor_Angsuran)
                .Parameters.AddWithValue("@Tgl_Bayar", dtTanggal.Value.Date)
                ' With the arrears box clear, the installment is dated on the transaction date.
                ' With it ticked, the installment uses the date GET_NO_Angsuran derived.
                If chkTunggakan.Checked = False Then
                    .Parameters.AddWithValue("@Tgl_Angsuran", dtTanggal.Value.Date)
                Else
                    .Parameters.AddWithValue("@Tgl_Angsuran", Tanggal_Angsuran)
                End If
                ' The principal is stored as the negative of the unpaid part. For example, a bill
                ' of 150,000 with 100,000 cash leaves 50,000, which is stored as -50,000. If the
                ' cash exceeds the bill, the principal is stored as positive.
                .Parameters.AddWithValue("@Pokok", Convert.ToDecimal(txtPiutang.Text) * -1)
                ' Interest includes the earlier shortfall, and the penalty includes the admin fee.
                ' The receipt's Denda and Adm parameters keep those two amounts apart.
                .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtTunggakanBunga.Text) + Convert.ToDecimal(txtTunggakanLalu.Text))
                .Parameters.AddWithValue("@Denda", Convert.ToDecimal(txtTunggakanDenda.Text) + Convert.ToDecimal(txtAdm.Text))
                .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtCash.Text))
                .Parameters.AddWithValue("@Jurnal_ID", "Auto")
                .Parameters.AddWithValue("@Keterangan", "Topup/Konven")


                .Parameters.AddWithValue("@User_ID", (User_ID & ""))
                .CommandText = "UPDATE PIUTANG_B_Header SET No_Trx=@No_Trx,No_Rek=@No_Rek,No_Angsuran=@No_Angsuran," & _
                "Tgl_Bayar=@Tgl_Bayar,Tgl_Angsuran=@Tgl_Angsuran,Pokok=@Pokok,Bunga=@Bunga,Denda=@Denda,Jumlah=@Jumlah," & _
                "Jurnal_ID=@Jurnal_ID, Keterangan=@Keterangan, User_ID=@User_ID WHERE No_Trx=@No_Trx"

                .ExecuteNonQuery()
            End With
        Catch myerror As Exception
            MsgBox("ERROR Insert PB_Head " & myerror.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Called when the form closes. It deletes by the current numbers, and after a save FIRST_LOAD
    ''' has already replaced those, so only rows under numbers that were never saved are removed.
    ''' </summary>
    Public Sub DELETE_Perpanjang()
        Dim DelCmd As New SqlCommand
        With DelCmd
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Perpanjang " & _
                  "Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
        End With
        Try
            DelCmd.ExecuteNonQuery()
            CONN.Close()
        Catch myerror As Exception
            MsgBox("Program Error" & myerror.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the header row for the current PB_Head. This removes the row INS_NUM_PB reserved if
    ''' no save has filled it in.
    ''' </summary>
    Public Sub DELETE_PB_Head()
        Dim DelCmd As New SqlCommand
        With DelCmd
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Header " & _
                  "Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", PB_Head.Text)
        End With
        Try
            DelCmd.ExecuteNonQuery()
            CONN.Close()
        Catch myerror As Exception
            MsgBox("Program Error" & myerror.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The journal ID is fixed text. The header row also always stores "Auto".
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub
    ''' <summary>
    ''' Gives each named parameter of the loaded report (cryRpt) one value from the screen or the
    ''' system settings. The report must already be loaded, and the box values must still be in
    ''' place, so btnSimpan_Click calls this before saving and clearing. The Pokok parameter shows
    ''' the positive unpaid amount, and Jumlah shows the bill rather than the cash.
    ''' </summary>
    Public Sub GET_PARAMETER()
        'Mendeklarasikan Variable untuk menampung Data Dari CrystalReport
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        'Mengambil Data Dari TableCrystalReport
        GET_System()
        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Naper
        'menentukan sumber data ada dari Naper
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Alamat
        'menentukan sumber data ada dari Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Telpon
        'menentukan sumber data ada dari Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("No_Rek")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        'menentukan sumber data ada dari No_Rek
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Nama")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        'menentukan sumber data ada dari Nama
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Jumlah_Pinjaman")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtPinjaman.Text
        'menentukan sumber data ada dari Pinjaman
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Saldo_Lalu")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtSisa.Text
        'menentukan sumber data ada dari Sisa
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = PB_Head.Text
        'menentukan sumber data ada dari PB_Head
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = dtTanggal.Value
        'menentukan sumber data ada dari dtTanggal
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Angsuran")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Tanggal_Angsuran
        'menentukan sumber data ada dari Tanggal_Angsuran
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Pokok")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtPiutang.Text
        'menentukan sumber data ada dari Piutang
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Bunga")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Convert.ToDecimal(txtTunggakanBunga.Text) + Convert.ToDecimal(txtTunggakanLalu.Text)
        'menentukan sumber data ada dari Bunga
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Denda")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtTunggakanDenda.Text
        'menentukan sumber data ada dari Denda
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation


        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Adm")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtAdm.Text
        'menentukan sumber data ada dari Adm
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation
        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Jumlah")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtTagihan.Text
        'menentukan sumber data ada dari Tagihan
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Cash")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtCash.Text
        'menentukan sumber data ada dari Cash
        Bilangan = Terbilang(CLng(Convert.ToDecimal(txtCash.Text))) & " Rupiah"
        ' Bilangan is worked out here from the cash amount, rounded to a whole number, and is only
        ' handed to the report later as the Terbilang parameter. The cash text must be numeric or
        ' this line throws.
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Saldo")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtSaldo.Text
        'menentukan sumber data ada dari Saldo
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation


        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("JW")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtJW.Text
        'menentukan sumber data ada dari JW
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("JT")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = dtJT_New.Text
        'menentukan sumber data ada dari JT
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation

        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Jurnal_ID")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        'menentukan sumber data ada dari Jurnal_ID
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation


        'Izin Membuat Kolom Parameter
        crParameterFieldLocation = crParameterFieldDefinitions("Terbilang")
        'Menentukan Kolom Parameter
        crParameterValues = crParameterFieldLocation.CurrentValues
        'Menjadikan Data CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        'Memperbolehkan Mengisi DiscreteValue
        crParameterDiscreteValue.Value = Bilangan
        'menentukan sumber data ada dari Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        'CurrentValue ditambah DiscretValue
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        'CurrentValue diletakkan di ParameterFieldLocation
    End Sub
    ''' <summary>
    ''' Reads the company name, address and phone into the shared report variables. If several rows
    ''' are returned, the last one wins. On any error all three are set to "-" so the receipt still
    ''' has values.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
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
        Catch myerror As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Pressing Enter with no account number, or pressing F5, opens the borrower search instead.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                Call btnCari.PerformClick()
                Exit Sub
            Else
                If My.Settings.AutoNum = True Then
                    ' With AutoNum set, short account numbers are left-padded with zeros to eight
                    ' characters. For example, 123 becomes 00000123.
                    Me.txtNo_Rek.Text = Me.txtNo_Rek.Text.PadLeft(8, "0"c)
                End If
                ' Order matters. CEK_Rekening sets txtNo_ID, Jenis and dtRealisasi, which
                ' CEK_Nasabah and its installment numbering then read.
                Call CEK_Rekening()
                Call CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            Call btnCari.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Removes the rows that hold the current unsaved numbers, so reserved header rows do not pile
    ''' up when the screen is closed without saving.
    ''' </summary>
    Private Sub PB_Perpanjang_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DELETE_Perpanjang()
        DELETE_PB_Head()

    End Sub
    ''' <summary>
    ''' Every opening of the screen reserves a new header row through FIRST_LOAD.
    ''' </summary>
    Private Sub PB_Perpanjang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        Call FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Enter on an empty term does nothing, so HITUNG_JT never sees empty text from here.
    ''' </summary>
    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtJW.Text = "" Then
                Exit Sub
            Else
                HITUNG_JT()
                txtAdm.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the entry. The first prompt decides whether a receipt is printed; a No answer still
    ''' saves, and only Cancel aborts.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Msg = MsgBox("Print Bukti?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)
        ' MsgBox returns 2 for Cancel and 6 for Yes.
        If Msg = 2 Then
            Exit Sub
        ElseIf Msg = 6 Then
            ReportType = "Nota Piutang"
            Call GET_System()

            Select Case ReportType
                Case "Nota Piutang"
                    cryRpt.Close()
                    ' The report is reloaded from the program folder on each print, so layout
                    ' edits made through btnLayout take effect on the next save.
                    cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nota_Perpanjang.rpt")
                    'Memanggil fungsi Izin Masuk CrystalReport
                    GET_PARAMETER()
                    'Memanggil fungsi CrDBLogin dari Fungsi
                    Call CrDBLogin()
                    'Menghubungkan CrystalReportViewer dengan CrystalReport
                    CR.ReportSource = cryRpt
                    ' One copy is printed before any row is written, so a receipt can exist for an
                    ' entry whose insert later fails.
                    cryRpt.PrintToPrinter(1, False, 1, 0)

                Case Else
            End Select
        End If


        Call INSERT_Perpanjang()
        ' A failed extension insert stops the save here, leaving the screen filled so the user can
        ' correct it and try again.
        If Perpanjang_OK = False Then Exit Sub
        Call INSERT_PB_Header()
        Call LOG("Insert", "Perpanjangan Kredit", txtNo_Trx.Text, txtPiutang.Text, txtNo_Rek.Text & "Tambah JW:" & txtJW.Text)
        Call CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()
        Status = "New"
        ' Clearing and reloading produce new numbers and a new reserved header row for the next
        ' entry.
        Call FIRST_LOAD()
    End Sub

    ''' <summary>
    ''' Clears the screen but keeps the reserved numbers, so the next entry reuses the same header
    ''' row. It does not unlock txtNo_Rek.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Call CLEAR_Text()
        btnSimpan.Enabled = False
        btnBatal.Enabled = False
        Status = "New"
        Posted = False
    End Sub

    ''' <summary>
    ''' Opens the borrower list tagged with the calling screen's name. In Basic mode it opens as its
    ''' own window; otherwise it opens inside the main MDI window.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With PB_Nasabah_List
            .Status_Form = "From Topup"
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
    ''' An empty admin fee becomes 0. The bill is then set to the fee plus the arrears total. For
    ''' example, 10,000 plus 140,000 gives 150,000. A later change to an arrears box resets the bill
    ''' to the arrears total without the fee, until Enter is pressed here again.
    ''' </summary>
    Private Sub txtAdm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdm.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAdm.Text = "" Then
                txtAdm.Text = 0
            Else
                txtAdm.Text = Format(CDec(txtAdm.Text), "###,##0")
            End If
            txtTagihan.Text = Format(Convert.ToDecimal(txtAdm.Text) + Convert.ToDecimal(txtTunggakanTotal.Text), "###,##0")
            txtCash.Select()
        End If
    End Sub

    ''' <summary>
    ''' Empty cash counts as 0. Only this step enables Save and Cancel, so the cash must be entered
    ''' before an entry can be saved.
    ''' </summary>
    Private Sub txtCash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCash.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtCash.Text = "" Then
                txtCash.Text = 0
            Else
                txtCash.Text = Format(CDec(txtCash.Text), "###,##0")
            End If
            ' The unpaid part is the bill minus the cash, and the new balance is the old
            ' outstanding amount plus that part. For example, with 2,000,000 outstanding, a
            ' 150,000 bill and 100,000 cash, the unpaid part is 50,000 and the balance becomes
            ' 2,050,000.
            txtPiutang.Text = Format(Convert.ToDecimal(txtTagihan.Text) - Convert.ToDecimal(txtCash.Text), "###,##0")
            txtSaldo.Text = Format(Convert.ToDecimal(txtSisa.Text) + Convert.ToDecimal(txtPiutang.Text), "###,##0")
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Points the shared layout source at the same report file that btnSimpan_Click prints.
    ''' </summary>
    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Nota_Perpanjang.rpt"
        Call Edit_layout()
    End Sub
    ''' <summary>
    ''' Recomputes the arrears total and the bill from the three arrears boxes. Empty boxes count as
    ''' zero, and formatted text with group separators is read back through CDbl.
    ''' </summary>
    Public Sub HITUNG_MANUAL_TUNGGAKAN()
        Dim nBunga As Double
        If txtTunggakanBunga.Text = "" Then
            nBunga = 0
        Else
            nBunga = CDbl(txtTunggakanBunga.Text)
        End If
        Dim nDenda As Double
        If txtTunggakanDenda.Text = "" Then
            nDenda = 0
        Else
            nDenda = CDbl(txtTunggakanDenda.Text)
        End If
        Dim nLalu As Double
        If txtTunggakanLalu.Text = "" Then
            nLalu = 0
        Else
            nLalu = CDbl(txtTunggakanLalu.Text)
        End If
        Dim Total As Double
        Total = nBunga + nDenda + nLalu
        txtTunggakanTotal.Text = Format(CDec(Total), "###,##0")
        ' The bill is reset to the arrears total alone, dropping any admin fee that txtAdm_KeyDown
        ' had added.
        txtTagihan.Text = Format(CDec(Total), "###,##0")
        ' Runs on every text change of the three arrears boxes, including changes made by code; a
        ' log entry is written only when one of those boxes has focus, that is, when typed by hand.
        If txtTunggakanBunga.Focused OrElse txtTunggakanDenda.Focused OrElse txtTunggakanLalu.Focused Then
            LOG("Edit", "Perpanjangan Kredit", txtNo_Rek.Text, 0, "Tunggakan sebelumnya dirubah")
        End If
    End Sub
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
    ''' Ticking the box zeroes and locks the arrears, so the bill is 0 and the installment number
    ''' goes back to the last existing one. Clearing it renumbers ahead by the months owed, reloads
    ''' the arrears from the database and unlocks the boxes.
    ''' </summary>
    Private Sub chkTunggakan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTunggakan.CheckedChanged
        If chkTunggakan.Checked = True Then
            ' Each of these assignments fires a recalculation. The explicit call below runs once
            ' more after GET_NO_Angsuran.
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
