' Builds a general-ledger recap for one account over the range picked in dtDari and dtSampai,
' showing opening, period and closing totals and a per-entry running balance in a grid. The
' refresh handler runs the steps in a fixed order. It loads the period's entries from BB_Rekap_Q
' and reads the account's normal side and starting balance. It then sums debits and credits before
' and within the range, derives the opening and closing balances, rewrites the BB_Rekap table with
' running balances and reloads it into the grid. The steps pass results through shared fields, so
' each depends on the earlier ones having run.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Object

Public Class Buku_Besar_Rekap
    Dim strSQLDetail As String
    ''' <summary>
    ''' Normal side of the account ("Debet" or "Kredit"), set by GET_Awal and read by HITUNG_Before
    ''' and HITUNG_Saldo to choose which side adds to the balance.
    ''' </summary>
    Dim Normal_Pos As String
    Private cmdBB_Rekap As SqlCommand
    Private daBB_Rekap As SqlDataAdapter
    ''' <summary>
    ''' Query texts are assigned in btnRefresh_Click, so both SELECT methods must run after that
    ''' handler has set them.
    ''' </summary>
    Private strSQLBB_Rekap As String
    Private dsBB_Rekap As New DataSet
    Private dtBB_Rekap As New DataTable

    Private cmdBB_RekapQ As SqlCommand
    Private daBB_RekapQ As SqlDataAdapter
    Private strSQLBB_RekapQ As String
    Private dsBB_RekapQ As New DataSet
    Private dtBB_RekapQ As New DataTable

    ''' <summary>
    ''' Holds the account's starting balance after GET_Awal, but ProsesRekap reuses it as the
    ''' running balance and leaves it at the last row's balance.
    ''' </summary>
    Dim Awal As Double
    ''' <summary>
    ''' Balance at the start date: Awal plus all postings dated before dtDari, computed by
    ''' HITUNG_Before and used as the starting point for ProsesRekap and HITUNG_Saldo.
    ''' </summary>
    Dim Before As Double
    ''' <summary>
    ''' Debit and credit totals of postings before the start date, filled by the two SUM_*_Before
    ''' methods.
    ''' </summary>
    Dim D_Before As Double
    Dim K_Before As Double
    ''' <summary>
    ''' Period totals and closing balance, filled by SUM_DEBET, SUM_KREDIT and HITUNG_Saldo;
    ''' ProsesRekap declares locals with the same names, so it does not touch these.
    ''' </summary>
    Dim Debet As Double
    Dim Kredit As Double
    Dim Saldo As Double

    Sub SELECT_BB_Rekap()
        cmdBB_Rekap = New SqlCommand()
        With cmdBB_Rekap
            Try
                .Connection = CONN.Open()
                .Parameters.Clear()
                ' The dates are sent as the date part of the pickers' values, so the server gets
                ' typed dates.
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))

                .CommandText = strSQLBB_Rekap
                daBB_Rekap = New SqlDataAdapter(cmdBB_Rekap)
                ' Clearing first makes Fill replace the earlier run's rows instead of appending to
                ' them.
                dsBB_Rekap.Clear()
                daBB_Rekap.Fill(dsBB_Rekap, "MDT_BB_Rekap")

                dtBB_Rekap = dsBB_Rekap.Tables("MDT_BB_Rekap")
            Catch ex As Exception
                MsgBox("ERROR SELECT BB_Rekap " + ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Loads the chosen account's entries in the range, ordered by date, as the input that
    ''' ProsesRekap walks to build running balances.
    ''' </summary>
    Sub SELECT_BB_RekapQ()
        cmdBB_RekapQ = New SqlCommand()
        With cmdBB_RekapQ
            Try
                .Connection = CONN.Open()
                .Parameters.Clear()
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))

                .CommandText = strSQLBB_RekapQ
                daBB_RekapQ = New SqlDataAdapter(cmdBB_RekapQ)
                dsBB_RekapQ.Clear()
                daBB_RekapQ.Fill(dsBB_RekapQ, "MDT_BB_RekapQ")

                dtBB_RekapQ = dsBB_RekapQ.Tables("MDT_BB_RekapQ")
            Catch ex As Exception
                MsgBox("ERROR SELECT BB_RekapQ " + ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Clears BB_Rekap and writes one row per loaded entry with its balance after that entry,
    ''' starting from Before, so BB_Rekap only holds the latest run.
    ''' </summary>
    Sub ProsesRekap()
        Dim cmdBB_Rekap As New SqlCommand
        Dim SaldoAwal, Debet, Kredit, Saldo As Double
        Dim Dates As Date
        Dim Nojurnal, Keterangan, Normal_Pos As String

        With cmdBB_Rekap
            .Connection = CONN.Open()
            ' No WHERE clause: every row in BB_Rekap is removed, which is why SELECT_BB_Rekap can
            ' filter by date alone.
            .CommandText = "DELETE FROM BB_Rekap"
            .ExecuteNonQuery()
        End With

        ' Starts the running balance at the opening balance for the range, so HITUNG_Before must
        ' already have run.
        Awal = Before
        If dtBB_RekapQ.Rows.Count > 0 Then

            Dim RowCount As Integer = dtBB_RekapQ.Rows.Count
            For Each row As DataRow In dtBB_RekapQ.Rows
                ' Lets the form repaint during long runs; btnRefresh is disabled around this call
                ' so a second refresh cannot start meanwhile.
                Application.DoEvents()

                ' Columns are read by position, so BB_Rekap_Q must return date, journal number,
                ' description, debit, credit and normal side in that order.
                Dates = row.Item(0)
                Nojurnal = row.Item(1)
                Keterangan = row.Item(2)
                Debet = row.Item(3)
                Kredit = row.Item(4)
                Normal_Pos = row.Item(5)

                ' Example for a debit-normal row: Awal 1,300, Debet 400, Kredit 0 gives 1,700; a
                ' following credit row of 100 gives 1,600. If the row's side is neither value,
                ' Saldo keeps its previous value.
                If Normal_Pos = "Debet" Then
                    Saldo = Awal + Debet - Kredit
                ElseIf Normal_Pos = "Kredit" Then
                    Saldo = Awal + Kredit - Debet
                End If

                With cmdBB_Rekap
                    .Connection = CONN.Open()
                    ' The INSERT lists no columns, so BB_Rekap's columns must be in this same
                    ' order and count.
                    .CommandText = "INSERT INTO BB_Rekap " & _
                        "VALUES(@Tanggal,@Nojurnal,@Keterangan,@Debet,@Kredit,@Saldo)"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Tanggal", Dates)
                    .Parameters.AddWithValue("@Nojurnal", Nojurnal)
                    .Parameters.AddWithValue("@Keterangan", Keterangan)
                    .Parameters.AddWithValue("@Debet", Debet)
                    .Parameters.AddWithValue("@Kredit", Kredit)
                    .Parameters.AddWithValue("@Saldo", Saldo)
                    .ExecuteNonQuery()
                End With
                ' Carries this row's balance forward as the start for the next row.
                Awal = Saldo
            Next
        Else
            ' Reached when the range has no entries; BB_Rekap has already been emptied, so the
            ' grid will show no rows.
            MsgBox("No Data", MsgBoxStyle.Exclamation)
        End If
    End Sub


    ''' <summary>
    ''' Binds the grid to the MDT_BB_Rekap table through the data set's view manager, then applies
    ''' column widths and formats.
    ''' </summary>
    Sub DG()
        With DGJurnal
            Try
                .DataSource = dsBB_Rekap.DefaultViewManager
                .DataMember = "MDT_BB_Rekap"
                .Refresh()
            Catch ex As Exception
            End Try
        End With
        FORMAT_DG()
        FORMAT_DG()
    End Sub

    ''' <summary>
    ''' Columns are addressed by index, so this assumes BB_Rekap's order of date, number,
    ''' description, debit, credit, balance; with fewer columns the catch stops the remaining
    ''' formatting.
    ''' </summary>
    Sub FORMAT_DG()

        With DGJurnal
            Try
                With .Columns(0) 'Date
                    .Width = 80
                End With

                With .Columns(1) 'Nojurnal
                    .Width = 70
                End With

                With .Columns(2) 'Keterangan
                    .Width = 200
                End With

                With .Columns(3) 'Debet
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Shows thousands separators and at most two decimals, e.g. 1234.5 shows as
                    ' "1,234.5" and 1000 as "1,000".
                    .DefaultCellStyle.Format = "###,##0.##"
                End With

                With .Columns(4) 'Kredit
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0.##"
                End With

                With .Columns(5) 'Saldo
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0.##"
                End With
            Catch
            End Try
        End With
    End Sub

    ' Penentuan normal posisi
    Sub GET_Awal()
        ' Reads the account's normal side and starting balance; if several rows match, the last
        ' one wins, and if none match, both fields keep their earlier values.
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open()
            .CommandText = "Select (Normal_Post),(Saldo_Awal) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            Try
                Reader = .ExecuteReader()
                While Reader.Read()
                    Normal_Pos = Reader.GetValue(0).ToString()
                    Awal = CDbl(Reader.GetValue(1))
                End While
            Catch
                MsgBox("Error")
            End Try
            CONN.Close()
        End With
    End Sub

    ' Sum Debet Before
    Sub SUM_DEBET_Before()
        ' Totals debits for the account dated strictly before the start date.
        cmdSumJurnal = New SqlCommand()
        With cmdSumJurnal
            .Connection = CONN.Open()
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where Tanggal< @Dari AND KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            Try
                Reader = cmdSumJurnal.ExecuteReader
                While Reader.Read()
                    ' SUM over no rows yields NULL, so CDbl on DBNull throws and the catch sets
                    ' the total to 0.
                    D_Before = CDbl(Reader.GetValue(0))
                    With Progress
                        ' One aggregate row adds 10, so the four sums together bring the bar to 40
                        ' before it is set to 100.
                        .Value = .Value + 10
                    End With
                End While
            Catch
                D_Before = 0
            End Try
            CONN.Close()
        End With
    End Sub

    ' Sum Kredit Before
    Sub SUM_KREDIT_Before()
        ' Same as SUM_DEBET_Before but totals credits into K_Before.
        cmdSumJurnal = New SqlCommand()
        With cmdSumJurnal
            .Connection = CONN.Open()
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where Tanggal< @Dari And KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            txtSumKredit.Clear()
            Try
                Reader = cmdSumJurnal.ExecuteReader
                While Reader.Read()
                    K_Before = CDbl(Reader.GetValue(0))
                    With Progress
                        .Value = .Value + 10
                    End With
                End While
            Catch
                K_Before = 0
            End Try
            CONN.Close()
        End With
    End Sub

    ' Awal
    Sub HITUNG_Before()
        ' Example: debit-normal account with Awal 1,000, D_Before 500, K_Before 200 gives Before
        ' 1,300; for a credit-normal account the same figures give 700.
        If Normal_Pos = "Debet" Then
            Before = Awal + D_Before - K_Before
        ElseIf Normal_Pos = "Kredit" Then
            Before = Awal + K_Before - D_Before
        End If
        txtAwal.Text = Format(CDec(Before), "###,##0.##")
    End Sub

    ' Sum Debet
    Sub SUM_DEBET()
        cmdSumJurnal = New SqlCommand()
        With cmdSumJurnal
            .Connection = CONN.Open()
            ' BETWEEN includes both ends, so entries on dtDari and on dtSampai are counted;
            ' entries before dtDari are already in Before.
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            txtSumDebet.Clear()
            Try
                Reader = cmdSumJurnal.ExecuteReader
                While Reader.Read()
                    Debet = CDbl(Reader.GetValue(0))
                    With Progress
                        .Value = .Value + 10
                    End With
                End While
            Catch
                Debet = 0
            End Try
            txtSumDebet.Text = Format(CDec(Debet), "###,##0.##")
            CONN.Close()
        End With
    End Sub

    ' Sum Kredit
    Sub SUM_KREDIT()
        ' Totals credits within the range into Kredit and shows them; no rows gives 0 through the
        ' catch.
        cmdSumJurnal = New SqlCommand()
        With cmdSumJurnal
            .Connection = CONN.Open()
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            txtSumKredit.Clear()
            Try
                Reader = cmdSumJurnal.ExecuteReader
                While Reader.Read()
                    Kredit = CDbl(Reader.GetValue(0))
                    With Progress
                        .Value = .Value + 10
                    End With
                End While
            Catch
                Kredit = 0
            End Try
            txtSumKredit.Text = Format(CDec(Kredit), "###,##0.##")
            CONN.Close()
        End With
    End Sub

    ' Saldo Akhir
    Sub HITUNG_Saldo()

        ' Continuing the example, Before 1,300 with period Debet 400 and Kredit 100 gives Saldo
        ' 1,600, which matches the last running balance ProsesRekap writes.
        If Normal_Pos = "Debet" Then
            Saldo = Before + Debet - Kredit
        ElseIf Normal_Pos = "Kredit" Then
            Saldo = Before + Kredit - Debet
        End If
        txtSaldo.Text = Format(CDec(Saldo), "###,##0.##")
    End Sub

    ''' <summary>
    ''' Looks up the typed account code and fills txtNakun with its name; a filled txtNakun is what
    ''' lets the refresh proceed.
    ''' </summary>
    Sub CEK_Akun()
        cmdAkun = New SqlCommand()
        With cmdAkun
            .Connection = CONN.Open()
            .CommandText = "Select (KodeAkun),(NamaAkun) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            Try
                Reader = cmdAkun.ExecuteReader
                ' Only the first matching row is used; on no match the name is cleared and focus
                ' returns to the code box.
                If Reader.Read() = True Then
                    txtNakun.Text = Reader.GetValue(1)
                    btnRefresh.Focus()
                Else
                    txtNakun.Text = ""
                    MsgBox("Akun Dengan Nomor " & txtNokun.Text & " Tidak Ditemukan. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
                    txtNokun.Select()
                End If
            Catch ex As Exception
            End Try
            CONN.Close()
        End With
    End Sub

    ''' <summary>
    ''' When no account name is shown, opens the account lookup form instead of running the recap.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' Both query texts are set here each time, before any SELECT method reads them.
        strSQLBB_Rekap = "SELECT * FROM BB_Rekap Where Tanggal BETWEEN @Dari AND @Sampai ORDER BY Tanggal"
        strSQLBB_RekapQ = "SELECT * FROM BB_Rekap_Q Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai ORDER BY Tanggal"

        If txtNakun.Text <> "" Then
            Progress.Value = 0
            ' Order matters: GET_Awal must precede HITUNG_Before, and both sum pairs must precede
            ' their HITUNG step, because each reads fields set by the one before.
            SELECT_BB_RekapQ()
            GET_Awal()
            SUM_DEBET_Before()
            SUM_KREDIT_Before()
            HITUNG_Before()
            SUM_DEBET()
            SUM_KREDIT()
            HITUNG_Saldo()
            btnRefresh.Enabled = False
            ' Finally re-enables the button even if ProsesRekap throws; the exception still
            ' propagates and skips the grid reload.
            Try
                ProsesRekap()
            Finally
                btnRefresh.Enabled = True
            End Try

            SELECT_BB_Rekap()
            DG()
            Progress.Value = 100

            btnPrint.Enabled = True
        Else
            ' StatusAkun tells the shared lookup form which screen asked for it; it is attached to
            ' MDI_Parent unless Mode is "Basic".
            With Find_Account
                StatusAkun = "Buku Besar Rekap"
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtNokun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNokun.KeyDown
        ' F5 always opens the lookup; Enter opens it only when the code box is empty, otherwise it
        ' checks the typed code.
        If e.KeyCode = Keys.F5 Then
            With Find_Account
                StatusAkun = "Buku Besar Rekap"
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            If txtNokun.Text = "" Then
                With Find_Account
                    StatusAkun = "Buku Besar Rekap"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Else
                CEK_Akun()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies the saved back color and themed background image; an unknown theme name leaves the
    ''' designer's image unchanged.
    ''' </summary>
    Private Sub Buku_Besar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If

        btnPrint.Enabled = False
        ' Print stays disabled until a refresh succeeds, and the start date defaults to
        ' GetFirstDayOfMonth of today.
        dtDari.Value = GetFirstDayOfMonth(Date.Today.Date)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' ReportType tells the shared Report form which report to show.
        ReportType = "Buku Besar Rekap"
        With Report
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in either date picker runs the same refresh as clicking the button.
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnRefresh.PerformClick()
        End If
    End Sub
End Class
