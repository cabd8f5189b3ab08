' Shows a general-ledger view for one account over a date range: it lists the account's journal
' lines in a grid, and shows the opening balance, the period's debit and credit totals and the
' closing balance. The refresh handler drives everything in a fixed order: look up the account,
' load the detail rows, read the account's normal side and starting balance, sum the movements
' before the range, compute the opening balance, sum the movements inside the range, and compute
' the closing balance. The class fields carry each step's result into the next step, so the steps
' only work in that order. The handlers for the other buttons open the search, report and recap
' forms.
Option Explicit On
Imports System.Data.SqlClient

Public Class Buku_Besar
    ''' <summary>
    ''' Holds the detail query text. btnRefresh_Click assigns it, and it must be set before
    ''' SELECT_Jurnal_Detail runs because that method uses it as the command text.
    ''' </summary>
    Dim strSQLDetail As String

    ''' <summary>
    ''' Holds the account's normal side as read by GET_Awal. The balance formulas only act when it
    ''' is exactly "Debet" or "Kredit".
    ''' </summary>
    Dim Normal_Pos As String

    Dim Awal As Double
    Dim Before As Double
    Dim D_Before As Double
    Dim K_Before As Double

    Dim Debet As Double
    Dim Kredit As Double
    Dim Saldo As Double

    ''' <summary>
    ''' Set from the account's LR column by CEK_Akun. When it is True, both balance boxes show 0
    ''' instead of the computed figures.
    ''' </summary>
    Public LR As Boolean
    ''' <summary>
    ''' Loads every detail row for the account between the two picked dates, ordered by No_Trx, into
    ''' the MDT_Jurnal table. The dataset is cleared first so rows from the previous account do not
    ''' remain. CONN is closed after the Try block, so it is closed even when the query fails.
    ''' </summary>
    Sub SELECT_Jurnal_Detail()
        cmdJurnal = New SqlCommand
        With cmdJurnal
            Try
                .Connection = CONN.Open
                .Parameters.Clear()
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
                .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
                .CommandText = strSQLDetail
                daJurnal = New SqlDataAdapter(cmdJurnal)
                dsJurnal.Clear()
                daJurnal.Fill(dsJurnal, "MDT_Jurnal")
                dtJurnal = dsJurnal.Tables("MDT_Jurnal")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CONN.Close()
        End With
    End Sub
    Sub DG()
        With DGJurnal
            Try
                ' Binding to the dataset's view manager and then naming MDT_Jurnal as the member
                ' makes the grid show that table.
                .DataSource = dsJurnal.DefaultViewManager
                .DataMember = "MDT_Jurnal"
            Catch
            End Try
        End With
        FORMAT_DG()
        FORMAT_DG()
    End Sub
    ''' <summary>
    ''' Formats the grid by column position, so the layout depends on the column order that "Select
    ''' *" returns from QJurnal_Detail. The empty Catch ignores any index that does not exist.
    ''' </summary>
    Sub FORMAT_DG()
        With DGJurnal
            Try
                With .Columns(0)
                    .Width = 80
                End With
                With .Columns(1)
                    .Width = 70
                End With
                With .Columns(2)
                    .Visible = False
                End With
                With .Columns(3)
                    .Width = 70
                End With
                With .Columns(4)
                    .Width = 200
                End With
                With .Columns(5)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' With this pattern, 1234567.5 shows as "1,234,567.5" and 0 shows as "0".
                    .DefaultCellStyle.Format = "###,##0.##"
                End With
                With .Columns(6)
                    .Width = 100
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0.##"
                End With
                With .Columns(7)
                    .Width = 240
                End With
            Catch
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Reads the normal side and the starting balance from the account list. Each row read
    ''' overwrites both fields, so the last row wins. If no row matches, both fields keep the values
    ''' from the previous refresh.
    ''' </summary>
    Sub GET_Awal()
        Dim cmdSaldo As New SqlCommand
        With cmdSaldo
            .Connection = CONN.Open
            .CommandText = "Select (Normal_Post),(Saldo_Awal) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
        End With
        Try
            Reader = cmdSaldo.ExecuteReader
            Do While Reader.Read
                Normal_Pos = Reader.GetValue(0).ToString
                Awal = Reader.GetValue(1)
            Loop
        Catch
            MsgBox("Error")
        End Try
        CONN.Close()
    End Sub
    Sub SUM_DEBET_Before()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where Tanggal< @Dari AND KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
        End With
        Try
            Reader = cmdSumJurnal.ExecuteReader
            Do While Reader.Read
                ' When there are no earlier rows, SUM returns NULL. Assigning DBNull to a Double
                ' throws, the Catch below sets the total to 0, and the progress increment is
                ' skipped.
                D_Before = Reader.GetValue(0)
                Progress.Value += 10
            Loop
        Catch
            D_Before = 0
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Works the same way as SUM_DEBET_Before, but for credits. A NULL sum becomes 0 through the
    ''' Catch.
    ''' </summary>
    Sub SUM_KREDIT_Before()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where Tanggal< @Dari And KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
        End With
        txtSumKredit.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            Do While Reader.Read
                K_Before = Reader.GetValue(0)
                Progress.Value += 10
            Loop
        Catch
            K_Before = 0
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Opening balance = starting balance plus movements on the normal side minus movements on the
    ''' other side. Example: Awal 1000, D_Before 300, K_Before 100 gives 1200 for a "Debet" account
    ''' and 800 for a "Kredit" account. For any other value of Normal_Pos, Before keeps its previous
    ''' value.
    ''' </summary>
    Sub HITUNG_Before()
        If Normal_Pos = "Debet" Then
            Before = Awal + D_Before - K_Before
        ElseIf Normal_Pos = "Kredit" Then
            Before = Awal + K_Before - D_Before
        End If
        ' Before is still computed when LR is True, and HITUNG_Saldo builds on it. Only the
        ' displayed value is replaced with 0.
        If LR = False Then
            txtAwal.Text = Format(CDec(Before), "###,##0.##")
        Else
            txtAwal.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Totals the debits inside the range, including both end dates because of BETWEEN. It writes
    ''' the formatted total to txtSumDebet, and an empty range shows 0.
    ''' </summary>
    Sub SUM_DEBET()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Debet) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        txtSumDebet.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            Do While Reader.Read
                Debet = Reader.GetValue(0)
                Progress.Value += 10
            Loop
        Catch
            Debet = 0
        End Try
        txtSumDebet.Text = Format(CDec(Debet), "###,##0.##")
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Works the same way as SUM_DEBET for credits, and writes the result to txtSumKredit.
    ''' </summary>
    Sub SUM_KREDIT()
        cmdSumJurnal = New SqlCommand
        With cmdSumJurnal
            .Connection = CONN.Open
            .CommandText = "Select Sum(Kredit) From Jurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai"
            .Parameters.AddWithValue("@KodeAkun", Convert.ToString(txtNokun.Text))
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        txtSumKredit.Clear()
        Try
            Reader = cmdSumJurnal.ExecuteReader
            Do While Reader.Read
                Kredit = Reader.GetValue(0)
                Progress.Value += 10
            Loop
        Catch
            Kredit = 0
        End Try
        txtSumKredit.Text = Format(CDec(Kredit), "###,##0.##")
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Closing balance = opening balance plus the period's movements, signed by the normal side.
    ''' Example: Before 1200, Debet 500, Kredit 200 gives 1500 for a "Debet" account. It must run
    ''' after HITUNG_Before, SUM_DEBET and SUM_KREDIT, because it reads their fields.
    ''' </summary>
    Sub HITUNG_Saldo()
        If Normal_Pos = "Debet" Then
            Saldo = Before + Debet - Kredit
        ElseIf Normal_Pos = "Kredit" Then
            Saldo = Before + Kredit - Debet
        End If
        If LR = False Then
            txtSaldo.Text = Format(CDec(Saldo), "###,##0.##")
        Else
            txtSaldo.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Checks that the typed account code exists. On a match it fills the account name, sets LR and
    ''' moves focus to the refresh button. On no match it clears the name and returns focus to the
    ''' code box. The refresh handler treats an empty name as "account not found".
    ''' </summary>
    Sub CEK_Akun()
        cmdAkun = New SqlCommand
        With cmdAkun
            .Connection = CONN.Open
            .CommandText = "Select (KodeAkun),(NamaAkun),(LR) From Akun_Daftar Where KodeAkun=@KodeAkun"
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
        End With
        Try
            Reader = cmdAkun.ExecuteReader
            If Reader.Read Then
                txtNakun.Text = Reader.GetValue(1)
                ' The LR column value is converted to Boolean on assignment.
                LR = Reader.GetValue(2)
                btnRefresh.Focus()
            Else
                txtNakun.Text = ""
                MsgBox("Akun Dengan Nomor " & txtNokun.Text & " Tidak Ditemukan. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
                txtNokun.Select()
            End If
        Catch ex As Exception
            txtNakun.Text = ""
            MsgBox(ex.Message)
        End Try
        CONN.Close()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        strSQLDetail = "Select * From QJurnal_Detail Where KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai Order By No_Trx"

        ' Only a non-empty code is looked up. The name box then decides whether the ledger loads
        ' or the account search opens instead.
        If txtNokun.Text <> "" Then
            CEK_Akun()
        End If

        If txtNakun.Text <> "" Then
            Progress.Value = 0

            ' The grid is loaded before the balance steps, and the progress bar is forced to 100
            ' once all of them finish.
            SELECT_Jurnal_Detail()
            DG()

            GET_Awal()
            SUM_DEBET_Before()
            SUM_KREDIT_Before()
            HITUNG_Before()
            SUM_DEBET()
            SUM_KREDIT()
            HITUNG_Saldo()

            Progress.Value = 100

            ' Printing is enabled only after a successful refresh, so the report forms open with
            ' data already loaded.
            btnPrint.Enabled = True
            btnPrint2.Enabled = True
        Else
            With Find_Account
                ' StatusAkun is set before the search form is shown, so the value is already in
                ' place when that form appears.
                StatusAkun = "Buku Besar"
                ' The search form is parented to MDI_Parent unless Mode is "Basic".
                If Mode <> "Basic" Then
                    .MdiParent = MDI_Parent
                End If
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F5 always opens the account search. Enter opens the search when the box is empty, and
    ''' otherwise validates the typed code.
    ''' </summary>
    Private Sub txtNokun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNokun.KeyDown
        If e.KeyCode = Keys.F5 Then
            With Find_Account
                StatusAkun = "Buku Besar"
                If Mode <> "Basic" Then
                    .MdiParent = MDI_Parent
                End If
                .Show()
                .Focus()
            End With

        ElseIf e.KeyCode = Keys.Enter Then
            If txtNokun.Text = "" Then
                With Find_Account
                    StatusAkun = "Buku Besar"
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            Else
                CEK_Akun()
            End If

        End If
    End Sub
    Private Sub Buku_Besar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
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
        ' Printing stays disabled until btnRefresh_Click has loaded an account.
        btnPrint.Enabled = False
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' ReportType is assigned before Report is shown, so it already holds "Buku Besar" when the
        ' form opens.
        ReportType = "Buku Besar"
        With Report
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnRekap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRekap.Click
        With Buku_Besar_Rekap
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' The account code and name are copied into the recap form after it is shown.
            .txtNokun.Text = txtNokun.Text
            .txtNakun.Text = txtNakun.Text
        End With
    End Sub

    Private Sub dtDari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        ' Key code 13 is Enter. Pressing it in either date box runs a refresh without clicking the
        ' button.
        If e.KeyCode = 13 Then
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub dtSampai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtSampai.KeyDown
        If e.KeyCode = 13 Then
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub btnPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint2.Click
        ' Uses the ReportType "Buku Besar Added" and the Report_Accounting form, where btnPrint
        ' uses "Buku Besar" and the Report form.
        ReportType = "Buku Besar Added"
        With Report_Accounting
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub
End Class
