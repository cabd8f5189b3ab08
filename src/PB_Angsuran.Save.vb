' Saves installment payments on a credit account and prepares them before saving, using
' PIUTANG_B_Header, TBS_Transaksi and the TBS_Jaminan and TBJ_Jaminan tables through the shared
' CONN object. Simpan runs the save: for a non-Cash payment it gets a savings transaction number
' (GET_NUM_TBS), inserts a bare row under it (INS_NUM_TBS), then fills that row
' (UPDATE_TBS_Transaksi), before updating the credit records and the collateral balance. Before
' saving, CEK_Max_Angsuran and Cek_Angsuran work out how many periods are due and whether interest
' and penalty apply. Jumlah_Entered then validates the amount and, for auto debit, checks the
' savings balance through Cek_Saldo and CEK_TBS. Form fields such as Jumlah, Saldo_Lalu, TBS_NoTrx
' and Jumlah_Angsuran carry values between these steps, so the call order matters.
Imports System.Data.SqlClient

Partial Public Class PB_Angsuran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the header row whose No_Trx matches txtNo_Trx. An error is shown with the method
    ''' name, and the connection is closed on both paths.
    ''' </summary>
    Public Sub DELETE_Piutang_B_Head()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "DELETE From PIUTANG_B_Header WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The order is required: UPDATE_TBS_Transaksi writes into the row that INS_NUM_TBS inserted
    ''' under the number GET_NUM_TBS built, and it debits the Jumlah and Saldo_Lalu left by
    ''' Cek_Saldo.
    ''' </summary>
    Public Sub Simpan()
        ' Only non-Cash payments touch the savings ledger. Cash goes straight to the credit
        ' records.
        If cboCaraBayar.Text <> "Cash" Then
            GET_NUM_TBS()
            INS_NUM_TBS()
            UPDATE_TBS_Transaksi()
        End If
        UPDATE_Piutang_B_Head()
        UPDATE_Piutang_B_Kurang()
        ' The extra insert runs only when Tunggakan is positive. Zero or a negative value adds no
        ' row.
        If Tunggakan > 0 Then
            INSERT_Piutang_B_Kurang()
        End If
        Update_TBS_Jaminan()
        MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        ' After the save the list is reloaded, saving and printing stay disabled until the buttons
        ' are enabled again, and the payment method falls back to Cash for the next entry.
        SELECT_Piutang_B_Head()
        DG_Piutang_B_Head()
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
        cboCaraBayar.Text = "Cash"
    End Sub

    ''' <summary>
    ''' Empties every input and reloads the list. Interest and penalty stay editable only when
    ''' EditBunga is True, while the amount, installment number, account and search controls are
    ''' always re-enabled.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_Trx.Text = ""
        txtJurnal_ID.Text = ""
        dtTanggal.Text = ""
        ' Whatever the blanked text did, the picker ends up on today's date.
        dtTanggal.Value = Date.Today.Date
        txtNo_Rek.Text = ""
        txtNo_Angsuran.Text = ""
        txtTgl_Angsuran.Text = ""
        txtTgl_Angsuran2.Text = ""
        txtKeterlambatan.Text = ""
        txtJumlah.Text = ""
        txtMinimum.Text = ""
        txtMinimum2.Text = ""
        txtPokok.Text = ""
        txtBunga.Text = ""
        txtDenda.Text = ""
        txtSisa2.Text = ""
        txtNo_Rek2.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtSuku_Bunga.Text = ""
        txtJenis.Text = ""
        txtRealisasi.Text = ""
        txtJW.Text = ""
        txtJT.Text = ""
        txtPinjaman.Text = ""
        txtAngsuran.Text = ""
        txtSisa.Text = ""
        txtKeterangan.Text = ""
        SELECT_Piutang_B_Head()
        DG_Piutang_B_Head()
        If EditBunga = False Then
            txtBunga.Enabled = False
            txtDenda.Enabled = False
        Else
            txtBunga.Enabled = True
            txtDenda.Enabled = True
        End If
        txtJumlah.Enabled = True
        txtNo_Angsuran.Enabled = True
        txtNo_Rek.Enabled = True
        btnCari.Enabled = True
        lblBunga.Text = "Bunga"
        lblDenda.Text = "Denda"
    End Sub

    ''' <summary>
    ''' Copies the current row into the text boxes by fixed column index: 0 to txtNo_Trx, 9 to
    ''' txtJurnal_ID, 1 to txtNo_Rek, 2 to txtNo_Angsuran, 3 and 4 to the dates, and 5 to 8 to the
    ''' principal, interest, penalty and amount boxes.
    ''' </summary>
    Public Sub DG_To_Text()
        txtNo_Trx.Text = DG.Item(0, DG.CurrentRow.Index).Value
        txtJurnal_ID.Text = DG.Item(9, DG.CurrentRow.Index).Value
        txtNo_Rek.Text = DG.Item(1, DG.CurrentRow.Index).Value
        txtNo_Angsuran.Text = DG.Item(2, DG.CurrentRow.Index).Value
        dtTanggal.Text = DG.Item(3, DG.CurrentRow.Index).Value
        txtTgl_Angsuran.Text = DG.Item(4, DG.CurrentRow.Index).Value
        ' Amounts are shown with group separators and no decimals, so 1500000 becomes 1,500,000
        ' under comma grouping.
        txtPokok.Text = Format(CDec(DG.Item(5, DG.CurrentRow.Index).Value), "###,##0")
        txtBunga.Text = Format(CDec(DG.Item(6, DG.CurrentRow.Index).Value), "###,##0")
        txtDenda.Text = Format(CDec(DG.Item(7, DG.CurrentRow.Index).Value), "###,##0")
        txtJumlah.Text = Format(CDec(DG.Item(8, DG.CurrentRow.Index).Value), "###,##0")
        ' Concatenating an empty string turns a DBNull cell into empty text rather than a failed
        ' assignment.
        txtKeterangan.Text = DG.Item("Keterangan", DG.CurrentRow.Index).Value & ""
    End Sub

    ''' <summary>
    ''' Decides how the typed installment number proceeds by checking existing header rows and
    ''' comparing the number with Nomor_Angsuran.
    ''' </summary>
    Public Sub Cek_Angsuran()
        Dim CMD2 As New SqlCommand
        With CMD2
            .Connection = CONN.Open
            ' Any row for this account at or beyond the typed number means that installment is
            ' already recorded.
            .CommandText = "Select * From PIUTANG_B_Header WHERE No_Rek=@No_Rek AND No_Angsuran>=@No_Angsuran"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Angsuran", txtNo_Angsuran.Text)
        End With
        Try
            Reader = CMD2.ExecuteReader
            If Reader.Read = True Then
                ' For Anuitas an already-recorded number only shows a message and stops. Other
                ' types may go on with Status_Bunga_Denda set False before HITUNG_Bunga_Denda
                ' runs.
                If txtJenis.Text = "Anuitas" Then
                    MsgBox("No Angsuran " & txtNo_Angsuran.Text & " sudah ada. Lanjutkan pembayaran tanpa bunga dan denda.?", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    Msg = MsgBox("No Angsuran " & txtNo_Angsuran.Text & " sudah ada. Lanjutkan pembayaran tanpa bunga dan denda.?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If Msg = vbYes Then
                        Status_Bunga_Denda = False
                        HITUNG_Bunga_Denda()
                        txtJumlah.Select()
                    Else
                        txtNo_Angsuran.Enabled = True
                        txtNo_Angsuran.SelectAll()
                    End If
                End If
            Else
                ' No row was found. A number equal to Nomor_Angsuran proceeds normally, and for
                ' Anuitas the amount is prefilled from txtMinimum2.
                If txtNo_Angsuran.Text = Nomor_Angsuran Then
                    Status_Bunga_Denda = True
                    HITUNG_Bunga_Denda()
                    txtJumlah.Select()
                    If txtJenis.Text = "Anuitas" Then
                        txtJumlah.Text = txtMinimum2.Text
                        txtJumlah.SelectAll()
                    End If
                ElseIf txtNo_Angsuran.Text > Nomor_Angsuran Then
                    MsgBox("Angsuran Ke " & Nomor_Angsuran & " belum dibayar")
                    txtNo_Angsuran.Select()
                ElseIf txtNo_Angsuran.Text < Nomor_Angsuran Then
                    Msg = MsgBox("Pembayaran Nasabah ini seharusnya sudah sampai pada Angsuran Ke- " & Nomor_Angsuran & ". Lanjutkan pembayaran hanya sampai Angsuran Ke-" & txtNo_Angsuran.Text & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If Msg = vbYes Then
                        ' Paying only up to an earlier number sets the period count to the typed
                        ' number minus LastAngsuran, so typed 5 with LastAngsuran 3 gives 2.
                        Jumlah_Angsuran = (txtNo_Angsuran.Text - LastAngsuran)
                        Status_Bunga_Denda = True
                        HITUNG_Bunga_Denda()
                        txtJumlah.Select()
                        If txtJenis.Text = "Anuitas" Then
                            txtJumlah.Text = txtMinimum2.Text
                            txtJumlah.SelectAll()
                        End If
                    Else
                        ' Declining puts the expected installment number back into the box.
                        txtNo_Angsuran.Text = Nomor_Angsuran
                        txtNo_Angsuran.Select()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The connection is closed after the Try block, so it closes on both the success and error
        ' paths.
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Counts the periods since the latest Tgl_Angsuran for the account, or since Realisasi when
    ''' the account has none, and stores the count in Jumlah_Angsuran.
    ''' </summary>
    Public Sub CEK_Max_Angsuran()
        Dim CMD As New SqlCommand("SELECT MAX([Tgl_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim result = CMD.ExecuteScalar()
        Dim LastPay As Date
        Dim Selisih As Integer
        ' MAX over no matching rows returns NULL, which arrives here as DBNull.
        If result Is DBNull.Value Then
            LastPay = Realisasi
            ' A Jenis containing Mingguan counts weeks, one containing Harian counts days, and
            ' anything else counts months. Month boundaries are what get counted, so a January
            ' start and an April today give 3.
            If txtJenis.Text.Contains("Mingguan") Then
                Selisih = DateDiff("ww", Realisasi, Date.Today.Date)
            ElseIf txtJenis.Text.Contains("Harian") Then
                Selisih = DateDiff(DateInterval.Day, Realisasi, Date.Today.Date)
            Else
                Selisih = DateDiff(DateInterval.Month, Realisasi, Date.Today.Date)
            End If
        Else
            LastPay = CDate(result)
            If txtJenis.Text.Contains("Mingguan") Then
                Selisih = DateDiff("ww", LastPay, Date.Today.Date)
            ElseIf txtJenis.Text.Contains("Harian") Then
                Selisih = DateDiff(DateInterval.Day, LastPay, Date.Today.Date)
            Else
                Selisih = DateDiff(DateInterval.Month, LastPay, Date.Today.Date)
            End If
        End If
        ' dtLastPay shows the date the count was measured from.
        dtLastPay.Text = CStr(LastPay)
        ' A zero or negative difference still counts as one installment.
        If Selisih > 0 Then
            Jumlah_Angsuran = Selisih
        Else
            Jumlah_Angsuran = 1
        End If
        ' The merge notice appears only when more than one period has passed, and never for Jenis
        ' exactly Harian or Harian Menetap. The unit reads minggu for weekly types and bulan
        ' otherwise.
        If Selisih > 1 Then
            If txtJenis.Text <> "Harian" Then
                If txtJenis.Text <> "Harian Menetap" Then
                    Dim Satuan = "bulan"
                    If txtJenis.Text.Contains("Mingguan") Then
                        Satuan = "minggu"
                    End If
                    MsgBox("Transaksi ini akan digabung menjadi transaksi selama " & Jumlah_Angsuran & " " & Satuan & ".", MsgBoxStyle.Information)
                End If
            End If
        End If
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Recomputes totals after interest or penalty is typed by hand. For example, 50,000 + 10,000
    ''' gives txtMinimum 60,000, and adding a 500,000 principal gives txtMinimum2 560,000.
    ''' </summary>
    Public Sub HITUNG_MANUAL()
        Dim Bunga = CDbl(txtBunga.Text)
        Dim Denda = CDbl(txtDenda.Text)
        Dim Minimum = Bunga + Denda
        txtBunga.Text = Format(CDec(Bunga), "###,##0")
        txtDenda.Text = Format(CDec(Denda), "###,##0")
        txtMinimum.Text = Format(CDec(Minimum), "###,##0")
        txtMinimum2.Text = Format(CDec(Minimum + CDbl(txtPokok.Text)), "###,##0")
        ' For Anuitas the payment must equal that full installment, so it is copied into
        ' txtJumlah.
        If txtJenis.Text = "Anuitas" Then
            txtJumlah.Text = txtMinimum2.Text
        End If
    End Sub

    ''' <summary>
    ''' For Anuitas, an amount that differs from txtMinimum2 needs confirmation. Confirming sets
    ''' Ubah_Anuitas, while declining returns before anything below runs.
    ''' </summary>
    Private Sub Jumlah_Entered()
        If txtJenis.Text = "Anuitas" Then
            If Convert.ToDecimal(txtJumlah.Text) <> Convert.ToDecimal(txtMinimum2.Text) Then
                Msg = MsgBox("Pembayaran Angsuran Kredit Anuitas yang Tidak Sesuai dengan Angsuran yang Telah Ditetapkan Akan Merusak Seluruh Perhitungan Anuitas. Lanjutkan?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
                If Msg = vbNo Then
                    Exit Sub
                Else
                    Ubah_Anuitas = True
                End If
            End If
        End If
        ' The description records the period count, so 3 gives "3 X Angsuran".
        txtKeterangan.Text = Jumlah_Angsuran & " X Angsuran"
        ' Principal is recomputed only when Status is New.
        If Status = "New" Then
            HITUNG_Pokok()
        End If
        ' Non-Cash payments check the savings balance, and that check may switch the method back
        ' to Cash.
        If cboCaraBayar.Text <> "Cash" Then
            Cek_Saldo()
        End If
        ' CLng turns the decimal amount into a whole number before Terbilang converts it to words.
        Bilangan = Terbilang(CLng(Convert.ToDecimal(txtJumlah.Text))) & " Rupiah"
        txtBunga.Enabled = False
        txtDenda.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the balance of the savings account in txtTBS_Rek into Saldo_Lalu. No matching row, or
    ''' any exception, leaves it at 0, which Cek_Saldo then treats as a zero balance.
    ''' </summary>
    Public Sub CEK_TBS()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT * From TBS_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtTBS_Rek.Text)
        End With
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read = True Then
                Saldo_Lalu = Reader("Saldo")
            Else
                Saldo_Lalu = 0
            End If
        Catch ex As Exception
            Saldo_Lalu = 0
        End Try
    End Sub

    ''' <summary>
    ''' Only Auto Debet is checked, and it needs a linked savings account and an entered amount.
    ''' Each failure sets the method to Cash, so Simpan skips the savings ledger.
    ''' </summary>
    Public Sub Cek_Saldo()
        If cboCaraBayar.Text = "Auto Debet" Then
            If txtTBS_Rek.Text <> "" Then
                If txtJumlah.Text = "" Then
                    MsgBox("Masukan Jumlah Pembayaran Terlebih Dahulu", MsgBoxStyle.Exclamation)
                    cboCaraBayar.Text = "Cash"
                    txtJumlah.Select()
                    Exit Sub
                End If
                ' Jumlah set here later becomes the debit and reduces the stored balance in
                ' UPDATE_TBS_Transaksi.
                Jumlah = txtJumlah.Text
                CEK_TBS()
                ' A sufficient balance leaves the method unchanged. With a 300,000 balance, an
                ' amount of 250,000 passes, while against a 200,000 balance it fails.
                If Saldo_Lalu >= Jumlah Then
                Else
                    MsgBox("Saldo Tabungan Tidak Mencukupi Untuk Auto Debet. Saldo Tabungan " & Format(CDec(Saldo_Lalu), "###,##0") & "", MsgBoxStyle.Critical)
                    cboCaraBayar.Text = "Cash"
                End If
            Else
                MsgBox("Nasabah ini tidak terdaftar untuk transaksi Auto Debet", MsgBoxStyle.Critical)
                cboCaraBayar.Text = "Cash"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the next savings transaction number from the branch code, computer ID and today's
    ''' yyMMdd, followed by a five-digit counter.
    ''' </summary>
    Public Sub GET_NUM_TBS()
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' The LIKE prefix limits MAX to numbers created today by this branch and computer.
        CMD.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim result = CMD.ExecuteScalar()
        Dim counterLast As Integer
        Dim counter As String
        ' With no number yet today, the counter starts at 1.
        If result Is DBNull.Value Then
            counterLast = 1
            counter = 1
        Else
            ' The first eight characters of the current maximum are dropped, and the rest is read
            ' as the counter and incremented.
            counterLast = result.Remove(0, 8)
            counterLast = counterLast + 1
            counter = counterLast.ToString
        End If
        Dim length = counter.Length
        Dim Nol As String
        ' Pads the counter to five digits, so a last counter of 41 becomes 42 and is written as
        ' 00042.
        If length = 1 Then
            Nol = "0000"
        ElseIf length = 2 Then
            Nol = "000"
        ElseIf length = 3 Then
            Nol = "00"
        ElseIf length = 4 Then
            Nol = "0"
        ElseIf length = 5 Then
            Nol = ""
        End If
        counter = (My.Settings.KodeCabang & "" & My.Settings.IDKomputer) & Format(Date.Today, "yyMMdd") & "" & Nol & "" & counterLast.ToString
        TBS_NoTrx = counter
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts a row holding only the new number, which UPDATE_TBS_Transaksi then fills in.
    ''' </summary>
    Public Sub INS_NUM_TBS()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Insert Into TBS_Transaksi (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Fills the reserved row as a debit with code 2003 and credit 0. The stored balance is
    ''' Saldo_Lalu minus Jumlah, so 300,000 less 250,000 stores 50,000.
    ''' </summary>
    Public Sub UPDATE_TBS_Transaksi()
        Dim CMD1 As New SqlCommand
        With CMD1
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", txtTBS_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 2003)
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", Saldo_Lalu - Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Auto Debet Kredit Rek. " & txtNo_Rek2.Text & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto_Debet")
            .Parameters.AddWithValue("@User_ID", User_ID)
            ' No_Trx is both set and matched in the WHERE clause, so its value stays the same.
            .CommandText = "UPDATE TBS_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet,Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID WHERE No_Trx=@No_Trx"
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Writes the remaining balance from txtSisa as Saldo_Kredit into both collateral tables,
    ''' reusing one set of parameters for the two statements. An error is shown in a message box,
    ''' and Simpan still goes on.
    ''' </summary>
    Public Sub Update_TBS_Jaminan()
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                .Parameters.AddWithValue("@Saldo_Kredit", Convert.ToDecimal(txtSisa.Text))
                .Parameters.AddWithValue("@No_Rek_Kredit", txtNo_Rek.Text)
                .CommandText = "Update TBS_Jaminan SET Saldo_Kredit=@Saldo_Kredit WHERE No_Rek_Kredit=@No_Rek_Kredit"
                .ExecuteNonQuery()
                .CommandText = "Update TBJ_Jaminan SET Saldo_Kredit=@Saldo_Kredit WHERE No_Rek_Kredit=@No_Rek_Kredit"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the journal ID to the literal Auto rather than looking up a number.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        txtJurnal_ID.Text = "Auto"
    End Sub

End Class
