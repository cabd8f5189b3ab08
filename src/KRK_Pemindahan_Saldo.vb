''' <summary>
''' Carries last month's closing balance of every overdraft account opened before this month into
''' this month: one KRK_Transaksi row per account, Kode_Trx 1002 and Keterangan 'Pemindahan
''' Saldo', dated the first day of the month and holding the balance in Saldo (Debet and Kredit 0,
''' as the opening row 1000 does). MDI_Parent.CEK_KRK and KRK_Transaksi.CEK_Pemindahan_Saldo look
''' for these rows, and a month that has them is not carried again.
''' </summary>
Public Class KRK_Pemindahan_Saldo
    ''' <summary>
    ''' Holds one row per account with its carried balance. SELECT_Saldo fills it on load and
    ''' PROSES_Pindah inserts from it row by row, so the rows shown in the grid are the rows that
    ''' get written.
    ''' </summary>
    Dim dtSaldo As New DataTable

    Sub SELECT_Saldo()
        dtSaldo = New DataTable
        ' Only accounts opened before the first day of the current month are taken. An account
        ' opened this month has no earlier balance to carry.
        Dim CMD As New SqlCommand("SELECT No_Rek,Nama FROM KRK_Nasabah WHERE Tgl_Buka<@Awal ORDER BY No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today))
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dtSaldo)
            ' Saldo is not in the query; it is added after Fill and set for each account by the
            ' loop below.
            dtSaldo.Columns.Add("Saldo", GetType(Decimal))
            ' The closing balance is the running balance of the account's last row before this month.
            For Each Row As DataRow In dtSaldo.Rows
                ' Sorting newest first by date and then Jam puts the latest earlier row first, so
                ' Jam breaks ties between rows on the same day.
                CMD = New SqlCommand("SELECT Saldo FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND Tgl_Trx<@Awal ORDER BY Tgl_Trx DESC, Jam DESC", CONN.Open)
                CMD.Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
                CMD.Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today))
                Reader = CMD.ExecuteReader
                ' An account with no transaction before this month carries 0.
                If Reader.Read Then Row("Saldo") = Reader("Saldo") Else Row("Saldo") = 0
                Reader.Close()
            Next
            CONN.Close()
            DG.DataSource = dtSaldo
            DG.Columns("Saldo").DefaultCellStyle.Format = "###,##0"
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>True when this month already has a 'Pemindahan Saldo' row, the test CEK_KRK makes.</summary>
    Function CEK_Pindah() As Boolean
        ' The match is on the Keterangan text inside the current month's first-to-last-day range,
        ' so a run on any day of the month finds rows dated on the first.
        Dim CMD As New SqlCommand("SELECT COUNT(*) FROM KRK_Transaksi WHERE Keterangan='Pemindahan Saldo' AND Tgl_Trx BETWEEN @Awal AND @Akhir", CONN.Open)
        CMD.Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today))
        CMD.Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(Date.Today))
        ' COUNT(*) comes back as a single scalar; any count above 0 means the month is done.
        CEK_Pindah = CInt(CMD.ExecuteScalar) > 0
        CONN.Close()
    End Function

    Function GET_NUM() As String
        ' Numbers are the prefix plus a four-digit sequence, and they restart for each branch,
        ' computer and day.
        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd")
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) FROM KRK_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", Prefix & "%")
        Dim MaxID As Object = CMD.ExecuteScalar
        Dim No As Integer = 1
        ' The prefix is stripped from the highest number and the rest is incremented. For example,
        ' prefix & "0007" gives 7 + 1 = prefix & "0008". With no number yet today, the sequence
        ' starts at 0001.
        If MaxID IsNot Nothing AndAlso Not IsDBNull(MaxID) Then No = CInt(CStr(MaxID).Remove(0, Prefix.Length)) + 1
        Return Prefix & Format(No, "0000")
    End Function

    Sub PROSES_Pindah()
        Try
            For Each Row As DataRow In dtSaldo.Rows
                Dim CMD As New SqlCommand("INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam,Kas_ID) " & _
                                          "VALUES(@No_Trx,@No_Rek,@Tgl_Trx,'1002',0,0,@Saldo,'Pemindahan Saldo','00',@User_ID,'000000000',@Kas_ID)", CONN.Open)
                ' GET_NUM queries MAX again for each row, so each insert sees the one before it
                ' and the numbers climb by one per account.
                CMD.Parameters.AddWithValue("@No_Trx", GET_NUM())
                CMD.Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
                ' Every carried row is dated the first of the month, so CEK_Pindah's range sees
                ' it.
                CMD.Parameters.AddWithValue("@Tgl_Trx", GetFirstDayOfMonth(Date.Today))
                CMD.Parameters.AddWithValue("@Saldo", Row("Saldo"))
                CMD.Parameters.AddWithValue("@User_ID", User_ID)
                CMD.Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
            ' On error the log entry and success message are skipped and the form stays open.
            Exit Sub
        End Try
        LOG("Insert", "Pemindahan Saldo RC", "Multi", 0, Format(Date.Today, "MMM yy"))
        MsgBox("Pemindahan Saldo Rekening Koran Bulan " & Format(Date.Today, "MMM yy") & " Sukses.", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub KRK_Pemindahan_Saldo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        lblDate.Text = "Bulan " & Format(Date.Today, "MMMM yyyy")
        SELECT_Saldo()
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        ' The check is repeated at click time, so a month that has already been carried is refused
        ' even if this form was opened earlier.
        If CEK_Pindah() Then
            MsgBox("Pemindahan Saldo Rekening Koran Bulan " & Format(Date.Today, "MMM yy") & " Sudah Diproses.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Msg = MsgBox("Pindahkan Saldo Rekening Koran Bulan Lalu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        ' Only a Yes answer writes rows.
        If Msg = MsgBoxResult.Yes Then PROSES_Pindah()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
