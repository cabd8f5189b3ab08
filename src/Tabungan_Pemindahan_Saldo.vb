''' <summary>
''' Carries last month's balances forward: one &lt;Awalan&gt;_Transaksi row per active account of
''' &lt;Awalan&gt;_Nasabah_Q, code '1002', dated the first day of this month, holding the balance as
''' at that day. The row moves no money (Debet and Kredit 0) and is kept out of the transaction
''' lists by Jurnal_ID '00', as the opening row of a new account is. It runs once per month.
''' Shared by TBS_Pemindahan_Saldo and TBB_Pemindahan_Saldo.
''' </summary>
Public MustInherit Class Tabungan_Pemindahan_Saldo
    ''' <summary>The table prefix: "TBS" or "TBB".</summary>
    ReadOnly Awalan As String
    ''' <summary>The product in the questions and messages, e.g. "Tabungan Sukarela".</summary>
    ReadOnly Produk As String
    ''' <summary>The name in the log and the already-done message, e.g. "Tabungan".</summary>
    ReadOnly Judul As String

    Protected Sub New(ByVal Awalan As String, ByVal Produk As String, ByVal Judul As String)
        InitializeComponent()
        Me.Awalan = Awalan
        Me.Produk = Produk
        Me.Judul = Judul
    End Sub

    Private Sub Tabungan_Pemindahan_Saldo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        lblInfo.Text = "Pindahkan saldo " & LCase(Produk) & " ke bulan " & Format(Date.Today, "MMMM yyyy")
    End Sub

    ''' <summary>True when this month already holds a carried-forward balance row.</summary>
    Private Function Sudah_Pindah() As Boolean
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT COUNT(No_Trx) FROM " & Awalan & "_Transaksi WHERE Kode_Trx='1002' AND Keterangan='Pemindahan Saldo' AND Tgl_Trx BETWEEN @Awal AND @Akhir"
            .Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today))
            .Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(Date.Today))
        End With
        Sudah_Pindah = CInt(cmd.ExecuteScalar) > 0
        CONN.Close()
    End Function

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        If Sudah_Pindah() Then
            MsgBox("Saldo " & Judul & " Bulan " & Format(Date.Today, "MMM yy") & " Sudah Dipindahkan.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Msg = MsgBox("Pindahkan Saldo " & Produk & " Bulan Lalu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg <> MsgBoxResult.Yes Then Exit Sub

        Dim Awal As Date = GetFirstDayOfMonth(Date.Today)
        ' The balance on the first day: today's balance less what this month has moved so far.
        Dim dt As New DataTable
        Dim cmdSaldo As New SqlCommand
        With cmdSaldo
            .Connection = CONN.Open
            .CommandText = "SELECT Q.No_Rek, Q.Saldo - COALESCE(SUM(T.Kredit - T.Debet), 0) AS Saldo FROM " & Awalan & "_Nasabah_Q Q " & _
                           "LEFT JOIN " & Awalan & "_Transaksi T ON T.No_Rek=Q.No_Rek AND T.Tgl_Trx>=@Awal " & _
                           "WHERE Q.Aktif=1 GROUP BY Q.No_Rek, Q.Saldo ORDER BY Q.No_Rek"
            .Parameters.AddWithValue("@Awal", Awal)
        End With
        Dim da As New SqlDataAdapter(cmdSaldo)
        da.Fill(dt)

        ' Numbers follow TBS_Transaksi.GET_NUM: branch, computer, yyMMdd and a five-digit sequence.
        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd")
        Dim cmdMax As New SqlCommand("SELECT MAX(No_Trx) FROM " & Awalan & "_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmdMax.Parameters.AddWithValue("@Prefix", Prefix & "%")
        Dim Max As Object = cmdMax.ExecuteScalar
        Dim Urut As Integer = 0
        If Max IsNot Nothing AndAlso Not IsDBNull(Max) Then Urut = CInt(Strings.Right(Max, 5))

        Me.Cursor = Cursors.WaitCursor
        For Each Row As DataRow In dt.Rows
            Urut += 1
            Dim cmd As New SqlCommand
            With cmd
                .Connection = CONN.Open
                .CommandText = "INSERT INTO " & Awalan & "_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID) " & _
                               "VALUES(@No_Trx,@No_Rek,@Tgl_Trx,'1002',0,0,@Saldo,'Pemindahan Saldo','00',@User_ID)"
                .Parameters.AddWithValue("@No_Trx", Prefix & Format(Urut, "00000"))
                .Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
                .Parameters.AddWithValue("@Tgl_Trx", Awal)
                .Parameters.AddWithValue("@Saldo", Row("Saldo"))
                .Parameters.AddWithValue("@User_ID", User_ID)
                .ExecuteNonQuery()
            End With
        Next
        CONN.Close()
        Me.Cursor = Cursors.Default
        LOG("Insert", "Pemindahan Saldo " & Judul, Format(Awal, "MMM yy"), 0, dt.Rows.Count & " Rekening")
        MsgBox("Pemindahan Saldo " & dt.Rows.Count & " Rekening " & Produk & " Sukses.", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
