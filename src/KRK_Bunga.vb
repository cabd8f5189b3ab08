''' <summary>
''' Month-end postings on the overdraft accounts. For each active account it works out, by the rule
''' of KRK_Transaksi.GET_Bunga, the overdraft interest on the days the balance stood above zero
''' (4001) and the giro interest on the days it stood below zero (5001); then the tax on that giro
''' interest (5002, My.Settings.KRK_Pajak_Giro percent) and the monthly fee (4002,
''' My.Settings.KRK_Adm). btnSimpan posts them as KRK_Transaksi rows with one journal.
''' </summary>
Public Class KRK_Bunga
    ''' <summary>
    ''' One row per active account, holding its balance and rates plus the four amounts HITUNG_Bunga
    ''' computes. Total sums it for the text boxes, and PROSES_Bunga posts from it row by row.
    ''' </summary>
    Dim dtBunga As New DataTable
    ''' <summary>
    ''' Journal number for the whole run, taken once by GET_NUM_JURNAL. It becomes Jurnal_ID on
    ''' every KRK_Transaksi row and No_Trx of the journal head and each of its lines.
    ''' </summary>
    Dim JID As Long
    ''' <summary>
    ''' Both INSERT routines step this counter. PROSES_Bunga resets it before the account rows and
    ''' again before the journal lines, so the journal's Idx values start at 1.
    ''' </summary>
    Dim Urut As Integer

    Sub SELECT_KRK_Bunga()
        dtBunga = New DataTable
        Try
            DTCreate("SELECT No_Rek,Nama,Suku_Bunga,Bunga_Giro,Saldo FROM KRK_Nasabah_Q WHERE Aktif=1 ORDER BY No_Rek", dtBunga)
            ' These columns are added after the fill, so the loop below can write each account's
            ' results into its own row.
            dtBunga.Columns.Add("Bunga", GetType(Decimal))
            dtBunga.Columns.Add("Giro", GetType(Decimal))
            dtBunga.Columns.Add("Pajak", GetType(Decimal))
            dtBunga.Columns.Add("Adm", GetType(Decimal))
            For Each Row As DataRow In dtBunga.Rows
                HITUNG_Bunga(Row)
            Next
        Catch ex As Exception
            ' On failure the method leaves before binding the grid and the totals, so the form
            ' shows nothing from this attempt.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
            Exit Sub
        End Try
        DG.DataSource = dtBunga
        For Each Kolom As String In New String() {"Saldo", "Bunga", "Giro", "Pajak", "Adm"}
            DG.Columns(Kolom).DefaultCellStyle.Format = "###,##0"
        Next
        txtBunga.Text = Format(Total("Bunga"), "###,##0")
        txtGiro.Text = Format(Total("Giro"), "###,##0")
        txtPajak.Text = Format(Total("Pajak"), "###,##0")
        txtAdm.Text = Format(Total("Adm"), "###,##0")
    End Sub

    ''' <summary>
    ''' Compute returns DBNull when the table has no rows or the column holds only nulls. That case
    ''' is returned as 0.
    ''' </summary>
    Function Total(ByVal Kolom As String) As Decimal
        Dim Jumlah As Object = dtBunga.Compute("SUM(" & Kolom & ")", "")
        If IsDBNull(Jumlah) Then Return 0
        Return CDec(Jumlah)
    End Function

    ''' <summary>
    ''' Interest runs from the account's last interest (4001, 5001) or opening (1000) row this month,
    ''' or from the day before the month starts. Each row's balance counts from its own date up to
    ''' the date of the next row, the newest up to today, at the monthly rate spread over the days of
    ''' this month; both sums are rounded up to a multiple of My.Settings.Pembulatan.
    ''' </summary>
    Sub HITUNG_Bunga(ByVal Row As DataRow)
        ' The monthly rate is spread over this many days; for example, a 30-day month turns a rate
        ' of 12 into 12 / 30 / 100 = 0.004 per day.
        Dim Total_Hari As Integer = Date.DaysInMonth(Date.Today.Year, Date.Today.Month)
        ' Default start is the last day of the previous month. It applies when the account has no
        ' interest or opening row this month.
        Dim MAX_TGL As Date = GetFirstDayOfMonth(Date.Today).AddDays(-1)
        Dim CMD As New SqlCommand("SELECT MAX(Tgl_Trx) FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND (Kode_Trx='4001' OR Kode_Trx='5001' OR Kode_Trx='1000') AND Tgl_Trx BETWEEN @Awal AND @Akhir", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
        CMD.Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Date.Today))
        CMD.Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(Date.Today))
        Dim Tgl As Object = CMD.ExecuteScalar
        If Tgl IsNot Nothing AndAlso Not IsDBNull(Tgl) Then MAX_TGL = CDate(Tgl)

        Dim dt As New DataTable
        ' Rows come newest first, by date and then Jam, so the loop below walks backward from
        ' today.
        CMD = New SqlCommand("SELECT Tgl_Trx,Saldo FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND Tgl_Trx BETWEEN @Awal AND @Akhir ORDER BY Tgl_Trx DESC, Jam DESC", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
        CMD.Parameters.AddWithValue("@Awal", MAX_TGL)
        CMD.Parameters.AddWithValue("@Akhir", Date.Today)
        Dim da As New SqlDataAdapter(CMD)
        da.Fill(dt)
        CONN.Close()

        Dim Suku_Bunga As Double = Row("Suku_Bunga") / Total_Hari / 100
        Dim Bunga_Giro As Double = Row("Bunga_Giro") / Total_Hari / 100
        Dim Jumlah, Jumlah_Giro As Double
        Dim Tgl_Akhir As Date = Date.Today
        For Each dr As DataRow In dt.Rows
            ' Days from this row's date to the date of the next newer row, or to today for the
            ' newest. Example: today is the 20th, with rows on the 15th (balance 1,000,000) and
            ' the 5th (balance 500,000), at 0.004 per day. That gives 1,000,000 × 0.004 × 5 =
            ' 20,000, plus 500,000 × 0.004 × 10 = 20,000, for 40,000 in all. Where several rows
            ' share a date, only the newest of them gets days; the others count 0.
            Dim Jumlah_Hari As Integer = DateDiff(DateInterval.Day, CDate(dr("Tgl_Trx")), Tgl_Akhir)
            If dr("Saldo") >= 0 Then
                Jumlah += dr("Saldo") * Suku_Bunga * Jumlah_Hari
            Else
                ' The balance here is negative, so subtracting the product makes the giro sum
                ' positive. For example, -200,000 at 0.001 per day for 10 days adds 2,000.
                Jumlah_Giro -= dr("Saldo") * Bunga_Giro * Jumlah_Hari
            End If
            Tgl_Akhir = CDate(dr("Tgl_Trx"))
        Next
        ' Ceiling rounds up to the next multiple. With Pembulatan 100, 40,050 becomes 40,100, and
        ' an exact multiple stays as it is.
        Row("Bunga") = Math.Ceiling(Jumlah / My.Settings.Pembulatan) * My.Settings.Pembulatan
        Row("Giro") = Math.Ceiling(Jumlah_Giro / My.Settings.Pembulatan) * My.Settings.Pembulatan
        ' Tax is the setting's percent of the rounded giro interest, rounded up the same way.
        ' Example: 2,000 at 20 percent with Pembulatan 100 gives 400. Val turns a non-numeric
        ' setting into 0, which gives no tax.
        Row("Pajak") = Math.Ceiling(Row("Giro") * Val(My.Settings.KRK_Pajak_Giro) / 100 / My.Settings.Pembulatan) * My.Settings.Pembulatan
        ' The fee is flat for every active account and is not rounded.
        Row("Adm") = Val(My.Settings.KRK_Adm)
    End Sub

    Function GET_NUM() As String
        ' Numbers are this prefix followed by a four-digit daily counter.
        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd")
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) FROM KRK_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", Prefix & "%")
        Dim MaxID As Object = CMD.ExecuteScalar
        Dim No As Integer = 1
        ' The prefix is stripped from the highest number for today and one is added. A highest
        ' counter of 0007 yields 0008, and the first number of the day gets 0001.
        If MaxID IsNot Nothing AndAlso Not IsDBNull(MaxID) Then No = CInt(CStr(MaxID).Remove(0, Prefix.Length)) + 1
        Return Prefix & Format(No, "0000")
    End Function

    ''' <summary>Journal numbers are yyMMdd followed by a daily counter from 1001.</summary>
    Sub GET_NUM_JURNAL()
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) FROM Jurnal_Head WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", Format(Date.Today, "yyMMdd") & "%")
        Dim MaxID As Object = CMD.ExecuteScalar
        If MaxID Is Nothing OrElse IsDBNull(MaxID) Then
            JID = CLng(Format(Date.Today, "yyMMdd") & "1001")
        Else
            ' Only Jurnal_Head is consulted, so the number follows the highest journal already
            ' saved today.
            JID = CLng(MaxID) + 1
        End If
        CONN.Close()
    End Sub

    Sub INSERT_Transaksi(ByVal No_Rek As String, ByVal Kode_Trx As String, ByVal Debet As Decimal, ByVal Kredit As Decimal, ByVal Saldo As Decimal, ByVal Keterangan As String)
        Urut += 1
        Dim CMD As New SqlCommand("INSERT INTO KRK_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Jam,Kas_ID) " & _
                                  "VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Jam,@Kas_ID)", CONN.Open)
        With CMD.Parameters
            ' The number is fetched per row just before its insert, so each row sees the row
            ' inserted before it and the counter advances by one per row.
            .AddWithValue("@No_Trx", GET_NUM())
            .AddWithValue("@No_Rek", No_Rek)
            .AddWithValue("@Tgl_Trx", Date.Today)
            .AddWithValue("@Kode_Trx", Kode_Trx)
            ' A debit here raises the stored balance and a credit lowers it, matching how
            ' PROSES_Bunga moves Saldo.
            .AddWithValue("@Debet", Debet)
            .AddWithValue("@Kredit", Kredit)
            .AddWithValue("@Saldo", Saldo)
            .AddWithValue("@Keterangan", Keterangan)
            .AddWithValue("@Jurnal_ID", JID.ToString)
            .AddWithValue("@User_ID", User_ID)
            ' Same-day rows sort by Jam, so the counter keeps this run's rows in posting order.
            .AddWithValue("@Jam", Format(Now, "HHmmss") & Format(Urut, "000"))
            .AddWithValue("@Kas_ID", My.Settings.DefaultKas)
        End With
        CMD.ExecuteNonQuery()
    End Sub

    Sub INSERT_Jurnal_Detail(ByVal KodeAkun As String, ByVal NamaAkun As String, ByVal Debet As Decimal, ByVal Kredit As Decimal, ByVal Keterangan As String)
        Urut += 1
        Dim CMD As New SqlCommand("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,Posted) " & _
                                  "VALUES(@No_Trx,@Tanggal,@Idx,@KodeAkun,@NamaAkun,@Debet,@Kredit,@Keterangan,0)", CONN.Open)
        With CMD.Parameters
            .AddWithValue("@No_Trx", JID)
            .AddWithValue("@Tanggal", Date.Today)
            ' Idx comes from Urut, which PROSES_Bunga resets to 0 before the first journal line.
            .AddWithValue("@Idx", Urut)
            .AddWithValue("@KodeAkun", KodeAkun)
            .AddWithValue("@NamaAkun", NamaAkun)
            .AddWithValue("@Debet", Debet)
            .AddWithValue("@Kredit", Kredit)
            .AddWithValue("@Keterangan", Keterangan)
        End With
        CMD.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Posts each account's rows with the running balance, then one journal for the month: interest
    ''' and fee debit the overdraft account and credit their income accounts, tax debits it and
    ''' credits the tax account, giro interest debits its expense account and credits it.
    ''' </summary>
    Sub PROSES_Bunga()
        ' This suffix goes on every description, so one run's rows and journal lines read alike.
        Dim Bulan As String = " Bulan " & Format(Date.Today, "MMM yy")
        Dim Bunga, Giro, Pajak, Adm As Decimal
        Try
            GET_NUM_JURNAL()
            Urut = 0
            For Each Row As DataRow In dtBunga.Rows
                ' The account's balance is carried through its rows, so each row stores the
                ' balance after it. Example: 1,000,000 with interest 40,100 and a fee of 10,000
                ' gives rows at 1,040,100 and then 1,050,100.
                Dim Saldo As Decimal = Row("Saldo")
                If Row("Bunga") > 0 Then
                    Saldo += Row("Bunga")
                    INSERT_Transaksi(Row("No_Rek"), "4001", Row("Bunga"), 0, Saldo, "Bunga RC" & Bulan)
                End If
                If Row("Giro") > 0 Then
                    ' Giro interest is the one credit and lowers the balance; its tax row then
                    ' adds part of it back.
                    Saldo -= Row("Giro")
                    INSERT_Transaksi(Row("No_Rek"), "5001", 0, Row("Giro"), Saldo, "Bunga Giro" & Bulan)
                End If
                If Row("Pajak") > 0 Then
                    Saldo += Row("Pajak")
                    INSERT_Transaksi(Row("No_Rek"), "5002", Row("Pajak"), 0, Saldo, "Pajak Bunga Giro" & Bulan)
                End If
                If Row("Adm") > 0 Then
                    Saldo += Row("Adm")
                    INSERT_Transaksi(Row("No_Rek"), "4002", Row("Adm"), 0, Saldo, "Administrasi RC" & Bulan)
                End If
                ' These totals build the single journal below, one pair of lines per kind.
                Bunga += Row("Bunga")
                Giro += Row("Giro")
                Pajak += Row("Pajak")
                Adm += Row("Adm")
            Next

            ' The journal head and its lines are written only when this sum is above zero.
            If Bunga + Giro + Pajak + Adm > 0 Then
                Dim CMD As New SqlCommand("INSERT INTO Jurnal_Head (No_Trx,Tanggal,Jenis_Trx,Nominal,Posted) VALUES(@No_Trx,@Tanggal,'Auto',@Nominal,0)", CONN.Open)
                CMD.Parameters.AddWithValue("@No_Trx", JID)
                CMD.Parameters.AddWithValue("@Tanggal", Date.Today)
                CMD.Parameters.AddWithValue("@Nominal", Bunga + Giro + Pajak + Adm)
                CMD.ExecuteNonQuery()
                Urut = 0
                ' Each pair debits one account and credits another with the same total, so every
                ' pair balances by itself. The account codes come from fields on MDI_Parent.
                If Bunga > 0 Then
                    INSERT_Jurnal_Detail(MDI_Parent.KRK, "Piutang Rekening Koran", Bunga, 0, "Bunga RC" & Bulan)
                    INSERT_Jurnal_Detail(MDI_Parent.Bunga_KRK, "Pendapatan Bunga Rekening Koran", 0, Bunga, "Bunga RC" & Bulan)
                End If
                If Giro > 0 Then
                    INSERT_Jurnal_Detail(MDI_Parent.Bunga_Giro, "Biaya Bunga Giro", Giro, 0, "Bunga Giro" & Bulan)
                    INSERT_Jurnal_Detail(MDI_Parent.KRK, "Piutang Rekening Koran", 0, Giro, "Bunga Giro" & Bulan)
                End If
                If Pajak > 0 Then
                    INSERT_Jurnal_Detail(MDI_Parent.KRK, "Piutang Rekening Koran", Pajak, 0, "Pajak Bunga Giro" & Bulan)
                    INSERT_Jurnal_Detail(MDI_Parent.Pajak_Bunga, "Pajak Bunga", 0, Pajak, "Pajak Bunga Giro" & Bulan)
                End If
                If Adm > 0 Then
                    INSERT_Jurnal_Detail(MDI_Parent.KRK, "Piutang Rekening Koran", Adm, 0, "Administrasi RC" & Bulan)
                    INSERT_Jurnal_Detail(MDI_Parent.Pendapatan_Adm, "Pendapatan Administrasi", 0, Adm, "Administrasi RC" & Bulan)
                End If
            End If
            ' A failure part way stops the method before the log and the list, and rows inserted
            ' before the failure stay in place.
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
            Exit Sub
        End Try
        ' The logged amount is interest plus fee; the giro interest goes only in the note.
        LOG("Insert", "Bunga RC", "Multi", Bunga + Adm, "Bunga Giro " & Format(Giro, "#,##0"))
        MsgBox("Transaksi Bunga dan Administrasi Rekening Koran" & Bulan & " Sukses.", MsgBoxStyle.Information)
        With KRK_Transaksi_List
            ' Status_Transaksi set to "Bunga" before the refresh, so the list opens on this run's
            ' rows.
            .Status_Transaksi = "Bunga"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
        End With
        Me.Close()
    End Sub

    Private Sub KRK_Bunga_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        lblDate.Text = "Bulan " & Format(Date.Today, "MMMM yyyy")
        SELECT_KRK_Bunga()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Msg = MsgBox("Proses Bunga dan Administrasi Rekening Koran Bulan " & Format(Date.Today, "MMM yy") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            ' Disabling comes before posting, so a second click cannot post the month again from
            ' this form. After a failure the form stays open with the button still disabled.
            btnSimpan.Enabled = False
            PROSES_Bunga()
        End If
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
