' Runs a form that buys prepaid top-ups and checks postpaid bills through an external API, with
' optional payment from a savings account stored in SQL Server. A purchase starts in
' btnTopup_Click, which turns the entered number and nominal into a product code. Cek_Harga then
' reads the price, and for "Tabungan" payment HITUNG_Saldo sets isSaldoCukup from the previous
' balance, locked collateral and Pengendapan. Topup runs only when that flag is True. Account data
' comes from txtNo_Rek through CEK_Rekening, CEK_Nasabah and CEK_Jaminan, in that order, and the
' shared CONN and Reader objects are reused by every query method here.
Imports System.Data.SqlClient

Partial Public Class MoPul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Balance state for the savings check. CEK_Rekening sets Pengendapan, CEK_Jaminan sets
    ''' Locked_Saldo, and HITUNG_Saldo computes Saldo_Lalu and Saldo; each keeps whatever the last
    ''' lookup or calculation left in it.
    ''' </summary>
    Dim Saldo_Lalu, Nominal, Saldo, Locked_Saldo, Pengendapan As Double
    ''' <summary>
    ''' Gate for calling Topup. Cek_Harga and HITUNG_Saldo set it, and Clear_MopulText resets it to
    ''' False so every new purchase needs a fresh price check.
    ''' </summary>
    Public isSaldoCukup As Boolean
    ''' <summary>
    ''' Filled by CEK_Nasabah, which stores an empty string when the column cannot be read.
    ''' </summary>
    Dim TelegramID As String

    'API Mopul
    Public Tipe As String
    ''' <summary>
    ''' API response fields. Clear_MopulText empties them for each new transaction.
    ''' </summary>
    Dim balance As String
    Dim sn As String
    Dim sn2 As String
    ''' <summary>
    ''' Counts ticks of the automatic status check timer.
    ''' </summary>
    Private CekCount As Integer

    ''' <summary>
    ''' Controls declared WithEvents so the Handles clauses below can bind to their events.
    ''' </summary>
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents btnTopup As System.Windows.Forms.Button
    Friend WithEvents lblKodePulsa As System.Windows.Forms.Label
    Friend WithEvents txtKodePulsa As System.Windows.Forms.TextBox
    Friend WithEvents TimerCekStatus As System.Windows.Forms.Timer
    Friend WithEvents txtHarga As System.Windows.Forms.TextBox
    Friend WithEvents txtHPP As System.Windows.Forms.TextBox
    Friend WithEvents PanelTBS As System.Windows.Forms.Panel
    Friend WithEvents txtSaldo_Lalu As System.Windows.Forms.TextBox
    Friend WithEvents btnCari As System.Windows.Forms.Button
    Friend WithEvents txtNo_Rek As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents txtNo_Identitas As System.Windows.Forms.TextBox
    Friend WithEvents txtAgama As System.Windows.Forms.TextBox
    Friend WithEvents txtTanggal_L As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtPekerjaan As System.Windows.Forms.TextBox
    Friend WithEvents txtProv As System.Windows.Forms.TextBox
    Friend WithEvents txtKota As System.Windows.Forms.TextBox
    Friend WithEvents txtTempat_L As System.Windows.Forms.TextBox
    Friend WithEvents txtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents txtNama As System.Windows.Forms.TextBox
    Friend WithEvents txtNo_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtSaldo As System.Windows.Forms.TextBox
    Friend WithEvents txtNo_Trx As System.Windows.Forms.TextBox

    'Response Code
    Sub Create_Response_Dataset()
        ' Loads every response row into dtResponse, which is read through Tables(0), the only
        ' table filled here.
        Dim sql As String = "SELECT * FROM MoPulPostpaidResponse"
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(sql, CONN.Open)
        Dim ds As DataSet = New DataSet
        adapter.Fill(ds, "ResponseCode")
        dtResponse = ds.Tables(0)
    End Sub

    ''' <summary>
    ''' Resets the form for a new transaction. CLEAR_Text wipes the account fields, and focus
    ''' returns to the number box so entry can start again.
    ''' </summary>
    Sub Clear_MopulText()
        cboTipe.SelectedIndex = 0
        txtNumber.Text = ""
        txtKodePulsa.Text = ""
        ' Shared response values are cleared so an earlier API reply cannot carry into the next
        ' transaction.
        status = ""
        message = ""
        tr_id = ""
        balance = ""
        sn = ""
        sn2 = ""
        txtHarga.Text = ""

        RTBResponse.Text = ""

        CLEAR_Text()
        isSaldoCukup = False

        txtNumber.Select()
    End Sub

    ''' <summary>
    ''' Shows the API balance in the response box, copying the combo into Tipe first, as the other
    ''' API paths here do before their calls.
    ''' </summary>
    Private Sub btnCheckBalance_Click(sender As Object, e As EventArgs) Handles btnCheckBalance.Click

        RTBResponse.Text = ""
        Me.Cursor = Cursors.WaitCursor

        Tipe = cboTipe.Text
        RTBResponse.Text = "SALDO" & vbNewLine & CheckBalance()
        RTBResponse.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the price list as an MDI child. Any error from showing it is swallowed without a
    ''' message.
    ''' </summary>
    Private Sub btnPriceList_Click(sender As Object, e As EventArgs) Handles btnPriceList.Click
        Try
            With PriceList
                .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' At least four characters are required because the Pulsa/Data branch takes a four-character
    ''' prefix with Substring(0, 4).
    ''' </summary>
    Private Sub btnTopup_Click(sender As Object, e As EventArgs) Handles btnTopup.Click
        If Len(txtNumber.Text) < 4 Then
            MsgBox("Nomor Salah")
            Exit Sub
        End If
        RTBResponse.Text = ""
        Me.Cursor = Cursors.WaitCursor
        If cboTipe.Text = "Pulsa/Data" Then
            Dim kode As String = txtNumber.Text
            kode = kode.Substring(0, 4)

            ' The operator prefix stays "pulsa" when no table matches. The tables share no
            ' entries, so at most one loop assigns. For example, "081234567890" gives kode "0812",
            ' which is in TTelkm, so pre becomes "htelkomsel".
            Dim pre As String = "pulsa"
            Dim TSEl As String() = New String() {"0814", "0815", "0816", "0855", "0856", "0857", "0858"}
            Dim TXld As String() = New String() {"0817", "0818", "0819", "0859", "0877", "0878"}
            Dim TAxis As String() = New String() {"0838", "0837", "0831", "0832"}
            Dim TTelkm As String() = New String() {"0812", "0813", "0852", "0853", "0821", "0823", "0822", "0851"}
            Dim TSmart As String() = New String() {"0881", "0882", "0883", "0884", "0885", "0886", "0887", "0888"}
            Dim THree As String() = New String() {"0896", "0897", "0898", "0899", "0895"}

            For Each s As String In TSEl
                If s = kode Then
                    pre = "hindosat"
                End If
            Next
            For Each s As String In TXld
                If s = kode Then
                    pre = "xld"
                End If
            Next
            For Each s As String In TAxis
                If s = kode Then
                    pre = "haxis"
                End If
            Next
            For Each s As String In TTelkm
                If s = kode Then
                    pre = "htelkomsel"
                End If
            Next
            For Each s As String In TSmart
                If s = kode Then
                    pre = "hsmart"
                End If
            Next
            For Each s As String In THree
                If s = kode Then
                    pre = "hthree"
                End If
            Next

            ' Empty input ends silently with the cursor restored. A short nominal is expanded with
            ' the prefix, so "10" becomes "htelkomsel10000". Any other text is kept as typed and
            ' treated as a full product code.
            Dim kodepulsa As String = txtKodePulsa.Text
            If kodepulsa = "" Then
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf kodepulsa = "5" Or kodepulsa = "10" Or kodepulsa = "10" Or kodepulsa = "15" Or kodepulsa = "20" Or kodepulsa = "25" Or kodepulsa = "30" Or kodepulsa = "50" Or kodepulsa = "100" Then
                txtKodePulsa.Text = pre & kodepulsa & "000"
            End If

            Tipe = cboTipe.Text

            ' The price lookup must run first because it sets isSaldoCukup. Without a passing
            ' check, no top-up request is sent.
            Cek_Harga()
            If isSaldoCukup Then
                RTBResponse.Text = Topup()
            End If

        ElseIf cboTipe.Text = "PLN Prepaid" Then
            ' PLN nominals in thousands map to fixed codes, for example "50" becomes "hpln50000".
            ' Unlisted input is kept as typed.
            Dim kodepulsa As String = txtKodePulsa.Text
            If kodepulsa = "" Then
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf kodepulsa = "20" Then
                txtKodePulsa.Text = "hpln20000"
            ElseIf kodepulsa = "50" Then
                txtKodePulsa.Text = "hpln50000"
            ElseIf kodepulsa = "100" Then
                txtKodePulsa.Text = "hpln100000"
            ElseIf kodepulsa = "200" Then
                txtKodePulsa.Text = "hpln200000"
            ElseIf kodepulsa = "500" Then
                txtKodePulsa.Text = "hpln500000"
            End If

            Tipe = cboTipe.Text
            Cek_Harga()
            If isSaldoCukup Then
                RTBResponse.Text = Topup()
            End If

        ElseIf cboTipe.Text = "Mandiri E-Toll" Then
            ' Unlike the other branches, E-Toll accepts only 100 or 200. Anything else shows a
            ' message and stops before the price lookup.
            Dim kodepulsa As String = txtKodePulsa.Text
            If kodepulsa = "" Then
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf kodepulsa = "100" Then
                txtKodePulsa.Text = "etoll100000"
            ElseIf kodepulsa = "200" Then
                txtKodePulsa.Text = "etoll200000"
            Else
                Me.Cursor = Cursors.Default
                MsgBox("Mandiri E-Toll Nominal Hanya 100 dan 200", MsgBoxStyle.Information)
                Exit Sub
            End If

            Tipe = cboTipe.Text
            Cek_Harga()
            If isSaldoCukup Then
                RTBResponse.Text = Topup()
            End If

        Else 'Postpaid
            ' Every other type is treated as postpaid. It goes to a bill inquiry keyed by the
            ' combo's SelectedValue, with no price or balance check here.
            Inquiry_Postpaid(cboTipe.SelectedValue)
        End If

        ' The early Exit Sub paths above restore the cursor themselves because they skip these
        ' lines.
        RTBResponse.BringToFront()
        Me.Cursor = Cursors.Default

    End Sub

    Private Function GET_Provider_Array()
        Dim TSEl As String() = New String() {"0814", "0815", "0816", "0855", "0856", "0857", "0858"}

    End Function

    Private Sub Cek_Harga()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM MoPulPriceList WHERE Kode=@Kode"
            .Parameters.AddWithValue("@Kode", txtKodePulsa.Text)
        End With

        Reader = cmd.ExecuteReader
        ' The result is kept before the reader is closed, because the balance check below runs
        ' after Close.
        Dim adaHarga As Boolean = Reader.Read
        If adaHarga Then
            txtHarga.Text = Format(Reader("Harga"), "###,##0")
            txtHPP.Text = Reader("HPP")
        End If
        Reader.Close()

        'HITUNG SALDO
        If cboCaraBayar.Text = "Tabungan" Then
            ' With savings payment, a code missing from the price list blocks the purchase. Other
            ' payment methods are always allowed, even when no price row was found.
            If adaHarga Then
                HITUNG_Saldo(Convert.ToDouble(txtHarga.Text))
            Else
                isSaldoCukup = False
            End If
        Else
            isSaldoCukup = True
        End If
    End Sub

    Private Sub btnCek_Click(sender As Object, e As EventArgs) Handles btnCek.Click
        With Prepaid_List
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Manual status check. Its reply is shown and then written back with SAVE_Trx("UPDATE").
    ''' </summary>
    Sub CEK_Status()

        RTBResponse.Text = ""
        Me.Cursor = Cursors.WaitCursor

        Tipe = cboTipe.Text
        RTBResponse.Text = CekStatusPrepaid("Manual")

        RTBResponse.BringToFront()
        SAVE_Trx("UPDATE")

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Automatic polling only refreshes the response box and counts ticks. btnNew_Click stops the
    ''' timer.
    ''' </summary>
    Private Sub TimerCekStatus_Tick(sender As Object, e As EventArgs) Handles TimerCekStatus.Tick
        RTBResponse.Text = CekStatusPrepaid("Auto")
        CekCount += 1
    End Sub

    Private Sub cboTipe_KeyDown(sender As Object, e As KeyEventArgs) Handles cboTipe.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumber.Select()
        End If
    End Sub

    ''' <summary>
    ''' Resets the button text and enabled state before adjusting the labels, so switching away from
    ''' a postpaid type re-enables code entry. "PLN Pasca Bayar" changes only the number label, and
    ''' btnTopup_Click sends it down the postpaid branch.
    ''' </summary>
    Private Sub cboTipe_TextChanged(sender As Object, e As EventArgs) Handles cboTipe.TextChanged
        txtNumber.Enabled = True
        btnTopup.Text = "Beli"
        txtKodePulsa.Enabled = True
        If cboTipe.Text = "Pulsa/Data" Then
            lblPhone.Text = "No. HP"
            lblKodePulsa.Text = "Kode Pulsa"

        ElseIf cboTipe.Text = "PLN Prepaid" Then
            lblPhone.Text = "No.Meter/ID.PEL"
            lblKodePulsa.Text = "Nominal"

        ElseIf cboTipe.Text = "PLN Pasca Bayar" Then
            lblPhone.Text = "ID PEL/No.Meter"

        ElseIf cboTipe.Text = "Mandiri E-Toll" Then
            lblPhone.Text = "No.HP/No.Kartu E-Toll Mandiri"
            lblKodePulsa.Text = "Nominal"

        Else 'Postpaid
            lblPhone.Text = "Nomor"
            btnTopup.Text = "Cek Tagihan"
            txtKodePulsa.Enabled = False
            lblKodePulsa.Text = ""
        End If
    End Sub

    Private Sub txtPhoneNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.KeyDown
        If e.KeyCode = Keys.Enter And Not txtNumber.Text = "" Then
            txtKodePulsa.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter on a non-empty code starts the purchase through the same path as clicking the button.
    ''' </summary>
    Private Sub txtKodePulsa_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKodePulsa.KeyDown
        If e.KeyCode = Keys.Enter And Not txtKodePulsa.Text = "" Then
            btnTopup.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The length guard keeps Substring(0, 2) in range. A number starting with "08", "62" or "+6"
    ''' switches the type to index 0, so typing "0812" selects the first type.
    ''' </summary>
    Private Sub txtPhoneNumber_TextChanged(sender As Object, e As EventArgs) Handles txtNumber.TextChanged
        If Len(txtNumber.Text) > 1 Then
            Dim kode As String = txtNumber.Text
            kode = kode.Substring(0, 2)
            If kode = "08" Or kode = "62" Or kode = "+6" Then
                cboTipe.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub btnOpenWeb_Click(sender As Object, e As EventArgs) Handles btnOpenWeb.Click
        System.Diagnostics.Process.Start("https://mobilepulsa.com/webapp/pulsa")
    End Sub

    Private Sub btnWebAPI_Click(sender As Object, e As EventArgs) Handles btnWebAPI.Click
        System.Diagnostics.Process.Start("https://developer.mobilepulsa.net/home")
    End Sub

    Private Sub cboTipe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipe.SelectedIndexChanged
        txtNumber.Select()
    End Sub

    Private Sub btnPay_Click(sender As Object, e As EventArgs) Handles btnPay.Click
        With Postpaid_List
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' The timer is stopped first so a late tick cannot write into the cleared response box. New
    ''' reference numbers are then fetched.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        TimerCekStatus.Stop()
        Clear_MopulText()
        GET_Reff_Inquiry()
        GET_Reff()
    End Sub

    Private Sub btnReload_Click(sender As Object, e As EventArgs) Handles btnReload.Click
        Me.Cursor = Cursors.WaitCursor
        GetPriceList()
        Me.Cursor = Cursors.Default
        GetPriceList()

    End Sub

    ''' <summary>
    ''' Changing the payment method clears any loaded account, and the savings panel is shown only
    ''' for "Tabungan".
    ''' </summary>
    Private Sub cboCaraBayar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCaraBayar.SelectedIndexChanged
        CLEAR_Text()
        If cboCaraBayar.Text = "Tabungan" Then
            PanelTBS.Visible = True
        Else
            PanelTBS.Visible = False
        End If
    End Sub

    'TRANSAKSI
    Sub INSERT_Transaksi(ByVal tr_id As String, Tipe As String, Kode As String, HPP As Double, Harga As Double, Laba As Double, TBSRek As String, TBSNoTrx As String)
        ' Inserts positionally, so the ten values must match the MoPul_Transaksi column order.
        ' Errors are shown in a message and not rethrown, so the caller continues as if the insert
        ' succeeded.
        Try
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .Parameters.AddWithValue("@No_Trx", tr_id)
                ' Only the date is stored, with no time of day.
                .Parameters.AddWithValue("@Tgl", Today.Date)
                .Parameters.AddWithValue("@Tipe", cboTipe.Text)
                .Parameters.AddWithValue("@Kode", Kode)
                .Parameters.AddWithValue("@HPP", HPP)
                .Parameters.AddWithValue("@Harga", Harga)
                .Parameters.AddWithValue("@Laba", Laba)
                .Parameters.AddWithValue("@CaraBayar", cboCaraBayar.Text)
                .Parameters.AddWithValue("@TBS_Rek", TBSRek)
                .Parameters.AddWithValue("@TBS_Trx", TBSNoTrx)
                .CommandText = "INSERT INTO MoPul_Transaksi VALUES (@No_Trx,@Tgl,@Tipe,@Kode,@HPP,@Harga,@Laba,@CaraBayar,@TBS_Rek,@TBS_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox("ERROR INSERT_Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the next number as KodeCabang, IDKomputer, yyMMdd and a five-digit counter. When no
    ''' number exists today, the counter starts at 1, giving "00001". Otherwise the characters after
    ''' the first eight of today's MAX are read as the counter and incremented; a tail of "00041"
    ''' yields "00042".
    ''' </summary>
    Sub GET_NUM()
        Dim Pjg As Integer
        Dim Nol As String
        Dim lastid1 As Integer
        Dim lastid2 As String

        Dim salesinv As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        salesinv.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim myid = salesinv.ExecuteScalar
        If myid Is DBNull.Value Then
            lastid1 = 1
            lastid2 = 1
        Else
            lastid1 = myid.Remove(0, 8)
            lastid1 += 1
            lastid2 = lastid1.ToString
        End If

        ' Only the length of lastid2 is used here, to choose zero padding. The digits appended
        ' come from lastid1.
        Pjg = lastid2.Length
        If Pjg = 1 Then
            Nol = "0000"
        ElseIf Pjg = 2 Then
            Nol = "000"
        ElseIf Pjg = 3 Then
            Nol = "00"
        ElseIf Pjg = 4 Then
            Nol = "0"
        ElseIf Pjg = 5 Then
            Nol = ""
        End If
        lastid2 = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & Nol & lastid1.ToString
        txtNo_Trx.Text = lastid2

        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts the number in txtNo_Trx, so GET_NUM must have filled it first. The row gets the
    ''' default Kas, and failures are only shown in a message.
    ''' </summary>
    Sub INS_NUM()
        Dim Cmd As New SqlCommand
        With Cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into TBS_Transaksi (No_Trx,Kas_ID) VALUES(@No_Trx,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Enter on an empty box opens the search, as F5 does. Otherwise, with AutoNum on, the number
    ''' is zero-padded to eight characters ("123" becomes "00000123"). The three lookups then run in
    ''' order, since CEK_Nasabah reads the txtNo_ID that CEK_Rekening fills.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0")
                CEK_Rekening()
                CEK_Nasabah()
                CEK_Jaminan()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Status_Form tells the list which form opened it. In "Basic" mode the list is shown without
    ''' an MDI parent.
    ''' </summary>
    Private Sub btnCari_Click(sender As Object, e As EventArgs) Handles btnCari.Click
        With TBS_Nasabah_List
            .Status_Form = "From MoPul"
            If Mode = "Basic" Then
            Else
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Loads customer details for the txtNo_ID set by CEK_Rekening. If no row matches, the fields
    ''' keep their current text. The connection is closed on both the success and error paths.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With

        Try
            Reader = cmd.ExecuteReader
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
                ' A separate Try means a missing or null TelegramID does not abort loading the
                ' other fields; it becomes an empty string instead.
                Try
                    TelegramID = Reader("TelegramID")
                Catch ex As Exception
                    TelegramID = ""
                End Try
            End If
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the view by column position: ordinal 8 as the active flag, 1 as No_ID and 7 as the
    ''' previous balance. A change in the view's column order would break these reads.
    ''' </summary>
    Sub CEK_Rekening()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                If Reader.GetBoolean(8) = False Then
                    ' The answer is kept in Msg. Both branches then fill the same fields, so an
                    ' inactive account still loads.
                    Msg = MsgBox("Nasabah Nonaktif. Lanjutkan Transaksi dan Aktifkan Kembali Nasabah?" & vbNewLine & "Yes : Aktifkan" & vbNewLine & "No : Transaksi Tanpa Mengaktifkan", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    txtNo_ID.Text = Reader.GetValue(1)
                    txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                    Pengendapan = Reader("Pengendapan")
                Else
                    txtNo_ID.Text = Reader.GetValue(1)
                    txtSaldo_Lalu.Text = Format(CDec(Reader.GetValue(7)), "###,##0")
                    Pengendapan = Reader("Pengendapan")
                End If
            Else
                ' An unknown account leaves the fields unchanged and only shows a message.
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Takes Saldo_Kredit from the first matching collateral row as the locked amount. With no row
    ''' it uses 0, which turns off the collateral check in HITUNG_Saldo. Focus then moves to code
    ''' entry.
    ''' </summary>
    Sub CEK_Jaminan()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Jaminan WHERE No_Rek_Tab=@No_Rek_Tab"
            .Parameters.AddWithValue("@No_Rek_Tab", txtNo_Rek.Text)
        End With

        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                Locked_Saldo = Reader("Saldo_Kredit")
            Else
                Locked_Saldo = 0
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        txtKodePulsa.Select()
    End Sub

    'END TRANSAKSI
    Sub CLEAR_Text()
        ' The balance boxes get 0 rather than an empty string, so HITUNG_Saldo parses "0" when no
        ' account is loaded.
        txtNo_Trx.Text = ""
        txtNo_Rek.Text = ""
        txtSaldo_Lalu.Text = 0
        txtSaldo.Text = 0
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
    ''' Subtracts the price from the previous balance, then checks collateral before the minimum
    ''' deposit. For example, 500,000 minus 15,000 gives 485,000. A lock of 490,000 blocks it; with
    ''' no lock and Pengendapan of 50,000 it passes and shows "485,000".
    ''' </summary>
    Sub HITUNG_Saldo(Nominal As Double)
        If Not txtSaldo_Lalu.Text = "" Then
            Saldo_Lalu = txtSaldo_Lalu.Text
        Else
            Saldo_Lalu = 0
        End If
        Saldo = Saldo_Lalu - Nominal
        ' The collateral rule applies only when Locked_Saldo is above zero. The Pengendapan floor
        ' always applies.
        If Saldo < Locked_Saldo And Locked_Saldo > 0 Then
            MsgBox("Pembelian melebihi saldo terkunci sebagai jaminan. Saldo terkecil yang terkunci adalah Rp. " & Format(CDec(Locked_Saldo), "###,##0") & "", MsgBoxStyle.Critical)
            isSaldoCukup = False
        ElseIf Saldo < Pengendapan Then
            MsgBox("Pembelian melebihi endapan terkecil yang diperbolehkan. Endapan terkecil adalah Rp. " & Format(CDec(Pengendapan), "###,##0") & "", MsgBoxStyle.Critical)
            isSaldoCukup = False
        Else
            txtSaldo.Text = Format(CDec(Saldo), "###,##0")
            isSaldoCukup = True
        End If
    End Sub

End Class
