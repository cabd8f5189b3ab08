' Runs a savings-account month-end job. It lists each account's interest, tax and balance figures
' from TBS_Bunga_Bulanan in a grid and shows their interest total. On save it goes row by row: it
' posts an interest credit with a two-line journal, then a tax debit, then a monthly admin debit
' with its own journal. Each loop copies the row's values into the form's fields, and the
' numbering and insert routines then read those fields, so for every row the number lookup must
' run before the inserts that use it. A separate pass sets each account's tiered rate, and other
' handlers print a memorial slip or open report and transaction-list forms.
Imports System.Data.SqlClient
Public Class TBS_Bunga_Auto
    ''' <summary>
    ''' Current month as "yyyyMM", set in the Load handler. It is used as the journal number checked
    ''' by CEK_Posted and as the No_Trx and Jurnal_ID report parameters.
    ''' </summary>
    Dim Bulan As String
    ''' <summary>
    ''' TBS_NoTrx holds the number made by GET_NUM_TBS for the next TBS_Transaksi insert. strNoRek
    ''' and strNama hold the account of the row being processed.
    ''' </summary>
    Dim TBS_NoTrx, strNoRek, strNama As String
    ''' <summary>
    ''' Jumlah is the amount of the current row. It is interest in the interest loops and the
    ''' monthly cut in the admin loop. Pajak is set only in the tax loop.
    ''' </summary>
    Dim Jumlah, Pajak As Double
    ''' <summary>
    ''' Journal number made by GET_NUM_JURNAL. It is shared by the journal head insert and both
    ''' detail inserts for the same row.
    ''' </summary>
    Dim JID As String
    ''' <summary>
    ''' Saldo_Lalu is the balance read from the current row, from which the new TBS_Transaksi
    ''' balance is computed.
    ''' </summary>
    Dim Saldo_Lalu, Saldo As Double
    ''' <summary>
    ''' Jenis and Saldo_Min are copied from each row by the tiered-rate loop and used as the lookup
    ''' keys in GET_BungaBertingkat.
    ''' </summary>
    Dim Jenis As String
    Dim Saldo_Min As Double
    ''' <summary>
    ''' Rate found by GET_BungaBertingkat and written back by Update_TBS_Nasabah.
    ''' </summary>
    Dim Suku_Bunga As Double


#Region "BUNGA TABUNGAN"

    'Bunga Bulanan - Daftar Beban Bunga Bulanan
    Sub SELECT_TBS_Bunga()
        ' Loads every TBS_Bunga_Bulanan row into the shared dataset under the table name the grid
        ' binds to. The dataset is cleared first so a refresh does not append duplicates.
        Try
            cmdTBS_Bunga = New SqlCommand
            cmdTBS_Bunga.Connection = CONN.Open
            cmdTBS_Bunga.CommandType = CommandType.Text
            cmdTBS_Bunga.CommandText = "Select * From TBS_Bunga_Bulanan"
            daTBS_Bunga = New SqlDataAdapter(cmdTBS_Bunga)
            dsTBS_Bunga.Clear()
            daTBS_Bunga.Fill(dsTBS_Bunga, "MDT_TBS_Bunga")
            CONN.Close()
            dtTBS_Bunga = dsTBS_Bunga.Tables("MDT_TBS_Bunga")
        Catch ex As Exception
            ' Any load failure is only shown to the user. dtTBS_Bunga then keeps whatever it
            ' pointed to before.
            MsgBox("Program error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid through the dataset's view manager, so it shows the "MDT_TBS_Bunga" table
    ''' filled by SELECT_TBS_Bunga. It must run after that fill.
    ''' </summary>
    Sub DG_TBS_Bunga()
        With DG
            .DataSource = dsTBS_Bunga.DefaultViewManager
            .DataMember = "MDT_TBS_Bunga"
        End With
    End Sub

    ''' <summary>
    ''' Sizes and formats the grid columns. The first two are picked by position and the rest by
    ''' name, so a query without one of the named columns makes that With block fail.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 60
            .Columns(1).Width = 150
            With .Columns("Saldo")
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Group separators and no decimals. For example, 1234567.6 shows as 1,234,568
                ' under a culture that uses a comma.
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Saldo_Min")
                .HeaderText = "Saldo Minimum"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Saldo_Min_Bunga")
                .HeaderText = "Saldo Minimum Bunga"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Suku_Bunga")
                .HeaderText = "Suku Bunga"
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Shows the rate rounded to at most two decimals. For example, 2.567 shows as
                ' 2.57.
                .DefaultCellStyle.Format = "###,##0.#0"
            End With
            With .Columns("Bunga")
                .HeaderText = "Bunga"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns("Pajak")
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            .Columns("Jenis").Width = 80
        End With
    End Sub

    ''' <summary>
    ''' Puts the total of the positive Bunga values into txtBebanBunga. That text is later printed
    ''' on the memorial slip and logged on save.
    ''' </summary>
    Sub SUM_DG()
        Dim cmdSUM As New SqlCommand
        With cmdSUM
            .Connection = CONN.Open
            .CommandText = "Select SUM([Bunga])From TBS_Bunga_Bulanan WHERE Bunga>0"
        End With
        Try
            Reader = cmdSUM.ExecuteReader
            Do While Reader.Read
                ' SUM over no matching rows returns NULL. The total then shows as 0 instead of
                ' failing in CDec.
                If Reader.GetValue(0) Is DBNull.Value Then
                    txtBebanBunga.Text = Format((0D), "###,##0")
                Else
                    txtBebanBunga.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                End If
            Loop
            Reader.Close()
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the Posted flag of the Jurnal_Head row whose No_Trx equals Bulan. If several rows
    ''' match, the last one read wins. If none match, Posted keeps whatever value it already had.
    ''' </summary>
    Sub CEK_Posted()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", Bulan)
        End With
        Try
            Reader = cmdJurnal_Head.ExecuteReader
            Do While Reader.Read
                Posted = Reader.GetBoolean(0)
            Loop
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    'Bunga Bulanan - Proses Transaksi Bunga
    Sub PROSES_Bunga()
        Try
            cmdTBS_Bunga = New SqlCommand
            cmdTBS_Bunga.Connection = CONN.Open
            cmdTBS_Bunga.CommandType = CommandType.Text
            cmdTBS_Bunga.CommandText = "Select * From TBS_Bunga_Bulanan Where Bunga>0 Order By No_Rek"
            daTBS_Bunga = New SqlDataAdapter(cmdTBS_Bunga)
            ' Refills the shared dataset with only the positive-interest rows. The grid, bound to
            ' that same table, shows this filtered list until btnRefresh reloads it.
            dsTBS_Bunga.Clear()
            daTBS_Bunga.Fill(dsTBS_Bunga, "MDT_TBS_Bunga")
            CONN.Close()
            dtTBS_Bunga = dsTBS_Bunga.Tables("MDT_TBS_Bunga")
            If dtTBS_Bunga.Rows.Count > 0 Then
                Dim Value As Integer
                Value = dtTBS_Bunga.Rows.Count
                ' The progress bar maximum equals the row count, so PB.Value reaches the maximum
                ' exactly when the last row is done.
                PB.Maximum = Value
                PB.Value = 0
                lblRemaining.Text = Value & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                ' Close is disabled for the whole loop. Because DoEvents keeps the form
                ' responsive, this stops the form from being closed mid-run.
                btnTutup.Enabled = False
                For Each Row As DataRow In dtTBS_Bunga.Rows
                    ' Lets the window repaint the progress bar and labels between rows.
                    Application.DoEvents()
                    ' Columns are read by position here: 0 account, 1 name, 2 previous balance, 6
                    ' interest. These positions must stay in step with the TBS_Bunga_Bulanan
                    ' column order.
                    Me.strNoRek = Row.Item(0)
                    Me.strNama = Row.Item(1)
                    Me.Saldo_Lalu = Row.Item(2)
                    Me.Jumlah = Row.Item(6)
                    ' Order matters. GET_NUM_TBS sets TBS_NoTrx for the transaction insert, and
                    ' GET_NUM_JURNAL sets JID, which the head and both detail inserts share. Each
                    ' insert reports its own failure and the loop moves on to the next call.
                    Call GET_NUM_TBS()
                    Call INSERT_TBS_Transaksi()
                    Call GET_NUM_JURNAL()
                    Call INSERT_HEAD_JURNAL()
                    Call INS_JURNAL_DETAIL_Bunga_Tabungan_Debet()
                    Call INS_JURNAL_DETAIL_TBS_Kredit()
                    PB.Value += 1
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    ' For example, with 250 rows, after the 40th row this reads "210 Record
                    ' Remaining Of 250 Record".
                    lblRemaining.Text = (Value - PB.Value) & " Record Remaining Of " & Format(CDec(Value), "###,##0") & " Record"
                Next

                ' Rebuilds the snapshot table and reloads the full list and total, replacing the
                ' filtered rows loaded above.
                Call btnRefresh.PerformClick()
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
        End Try
    End Sub

    'Bunga Bulanan - Proses Transaksi Pajak Bunga
    Sub PROSES_Pajak()
        Try
            cmdTBS_Bunga = New SqlCommand
            cmdTBS_Bunga.Connection = CONN.Open
            cmdTBS_Bunga.CommandType = CommandType.Text
            cmdTBS_Bunga.CommandText = "Select * From TBS_Bunga_Bulanan Where Pajak>0 Order By No_Rek"
            daTBS_Bunga = New SqlDataAdapter(cmdTBS_Bunga)
            dsTBS_Bunga.Clear()
            daTBS_Bunga.Fill(dsTBS_Bunga, "MDT_TBS_Bunga")
            CONN.Close()
            dtTBS_Bunga = dsTBS_Bunga.Tables("MDT_TBS_Bunga")
            If dtTBS_Bunga.Rows.Count > 0 Then
                Dim Value As Integer
                Value = dtTBS_Bunga.Rows.Count
                PB.Maximum = Value
                PB.Value = 0
                lblRemaining.Text = Value & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                btnTutup.Enabled = False
                For Each Row As DataRow In dtTBS_Bunga.Rows
                    Application.DoEvents()
                    Me.strNoRek = Row.Item(0)
                    Me.strNama = Row.Item(1)
                    Me.Saldo_Lalu = Row.Item(2)
                    Me.Jumlah = Row.Item(6)
                    ' Column 7 is read as the tax. Jumlah is still read from column 6 here, but
                    ' only for the progress label.
                    Me.Pajak = Row.Item(7)
                    ' A fresh number is taken per row. Each insert then becomes the new maximum
                    ' that the next lookup counts from.
                    Call GET_NUM_TBS()
                    Call INSERT_TBS_Pajak()
                    PB.Value += 1
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    lblRemaining.Text = (Value - PB.Value) & " Record Remaining Of " & Format(CDec(Value), "###,##0") & " Record"
                Next

                Call btnRefresh.PerformClick()
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
        End Try
    End Sub

    'Bunga Bulanan - Proses Transaksi Administrasi Bulanan
    Sub PROSES_Administrasi()
        cmdTBS_Administrasi = New SqlCommand
        cmdTBS_Administrasi.Connection = CONN.Open
        cmdTBS_Administrasi.CommandType = CommandType.Text
        cmdTBS_Administrasi.CommandText = "Select * From TBS_Nasabah_Adm WHERE Pembukaan=0 AND Adm=1 And  Saldo>=TBS_Nasabah_Adm.Potongan_Bulanan Order By No_Rek"
        daTBS_Administrasi = New SqlDataAdapter(cmdTBS_Administrasi)
        dsTBS_Administrasi.Clear()
        daTBS_Administrasi.Fill(dsTBS_Administrasi, "MDT_TBS_Administrasi")
        CONN.Close()
        dtTBS_Administrasi = dsTBS_Administrasi.Tables("MDT_TBS_Administrasi")
        If dtTBS_Administrasi.Rows.Count > 0 Then
            Dim Value As Integer
            Value = dtTBS_Administrasi.Rows.Count
            PB2.Maximum = Value
            PB2.Value = 0
            lblRemaining.Text = Value & " Record Remaining"
            Me.Cursor = Cursors.WaitCursor
            btnTutup.Enabled = False
            For Each Row As DataRow In dtTBS_Administrasi.Rows
                Application.DoEvents()
                ' Column 2 is the name and column 7 the previous balance. The fee comes from the
                ' per-account Potongan_Bulanan column, not from the setting.
                Me.strNoRek = Row.Item(0)
                Me.strNama = Row.Item(2)
                Me.Saldo_Lalu = Row.Item(7)
                Me.Jumlah = Row.Item("Potongan_Bulanan")
                Call GET_NUM_TBS()
                Call INSERT_TBS_Administrasi()
                Call GET_NUM_JURNAL()
                ' The journal head nominal comes from My.Settings.TBS_Administrasi, while both
                ' detail lines use the row's Jumlah.
                Call INSERT_HEAD_JURNAL_ADM()
                Call INS_JURNAL_DETAIL_TBS_Debet()
                Call INS_JURNAL_DETAIL_Administrasi_Kredit()
                PB2.Value += 1
                lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                lblRemaining.Text = (Value - PB2.Value) & " Record Remaining Of " & Format(CDec(Value), "###,##0") & " Record"
            Next
            Me.Cursor = Cursors.Default
            btnTutup.Enabled = True
            ' Reached only when at least one account was charged. When no row qualifies, no
            ' message is shown and the form stays open.
            MsgBox("Penambahan Administrasi Bulan " & Format(Date.Today.Date, "MMM yy") & " Sukses.", MsgBoxStyle.Information)
            ' Opens the transaction list filtered with status "Bunga" and refreshes it. In any
            ' mode other than "Basic" it is hosted inside the MDI parent.
            With TBS_Transaksi_List
                .Status_Transaksi = "Bunga"
                If Mode <> "Basic" Then
                    .MdiParent = MDI_Parent
                End If
                .Show()
                .Focus()
                .btnRefresh.PerformClick()
            End With
            Me.Close()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets each positive-interest account's rate from the tier table. No transactions or journals
    ''' are written in this pass; only TBS_Nasabah.Suku_Bunga changes.
    ''' </summary>
    Sub PROSES_BungaBertingkat()
        Try
            cmdTBS_Bunga = New SqlCommand
            cmdTBS_Bunga.Connection = CONN.Open
            cmdTBS_Bunga.CommandType = CommandType.Text
            cmdTBS_Bunga.CommandText = "Select * From TBS_Bunga_Bulanan Where Bunga>0 Order By No_Rek"
            daTBS_Bunga = New SqlDataAdapter(cmdTBS_Bunga)
            dsTBS_Bunga.Clear()
            daTBS_Bunga.Fill(dsTBS_Bunga, "MDT_TBS_Bunga")
            CONN.Close()
            dtTBS_Bunga = dsTBS_Bunga.Tables("MDT_TBS_Bunga")
            If dtTBS_Bunga.Rows.Count > 0 Then
                Dim Value As Integer
                Value = dtTBS_Bunga.Rows.Count
                PB.Maximum = Value
                PB.Value = 0
                lblRemaining.Text = Value & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                btnTutup.Enabled = False
                For Each Row As DataRow In dtTBS_Bunga.Rows
                    Application.DoEvents()
                    Me.strNoRek = Row.Item(0)
                    Me.strNama = Row.Item(1)
                    Me.Jumlah = Row.Item(6)
                    Me.Jenis = Row.Item("Jenis")
                    Me.Saldo_Min = Row.Item("Saldo_Min")
                    ' The bar advances before the lookup, so a row whose lookup fails is still
                    ' counted as done.
                    PB.Value += 1
                    Call GET_BungaBertingkat()
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    lblRemaining.Text = (Value - PB.Value) & " Record Remaining Of " & Format(CDec(Value), "###,##0") & " Record"
                Next

                Call btnRefresh.PerformClick()
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
                ' Logged once, after all rows and only when there were rows, with amount 0.
                Call LOG("Insert", "Tabungan Bunga Bertingkat", "Multi", 0, "Memproses bunga bertingkat tabungan")
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Picks the tier for the current Jenis with the largest Saldo_Min not above the account's
    ''' Saldo_Min. For example, with tiers 0, 1,000,000 and 5,000,000 and an account minimum of
    ''' 3,000,000, the 1,000,000 tier's rate is used. If no tier qualifies, nothing is updated.
    ''' </summary>
    Sub GET_BungaBertingkat()
        Dim cmdNasabah As New SqlCommand
        With cmdNasabah
            Try
                .Connection = CONN.Open
                .CommandText = "SELECT TOP 1 * FROM TBS_BungaBertingkat WHERE Jenis= @Jenis AND Saldo_Min<=@Saldo_Min Order By Saldo_Min Desc"
                .Parameters.AddWithValue("@Jenis", Jenis)
                .Parameters.AddWithValue("@Saldo_Min", Saldo_Min)
                Reader = .ExecuteReader
                If Reader.Read = True Then
                    Suku_Bunga = Reader("Suku_Bunga")
                    ' Runs while the reader is still open, so the update goes out over CONN before
                    ' Reader.Close.
                    Call Update_TBS_Nasabah()
                End If
                Reader.Close()
            Catch ex As Exception
                MsgBox("ERROR CEK BungaBertingkat " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the found rate onto the account in strNoRek. It reports, but does not rethrow, a
    ''' failed update.
    ''' </summary>
    Sub Update_TBS_Nasabah()
        Dim cmdUpdate_TBS_Nasabah As New SqlCommand
        With cmdUpdate_TBS_Nasabah
            .Connection = CONN.Open
            .CommandText = "UPDATE TBS_Nasabah SET Suku_Bunga=@Suku_Bunga WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@Suku_Bunga", Suku_Bunga)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
        End With
        Try
            cmdUpdate_TBS_Nasabah.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERROR Update TBS_Nasabah" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    'Bunga Bulanan
    Sub GET_NUM_TBS()
        Dim dr As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' The trailing % makes the match a prefix match, so numbers from other days or computers
        ' are never counted.
        dr.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim MaxID As Object
        Dim a, Num As String : Dim b, i As Integer
        MaxID = dr.ExecuteScalar
        If MaxID Is DBNull.Value Then
            i = 1
            ' No number yet today, so the counter starts at 1. Num is set so the padding below
            ' sees length 1.
            Num = 1
        Else
            ' Drops the first 8 characters and reads the rest as the counter. This matches the
            ' prefix only when the branch code and computer ID together are 2 characters long,
            ' followed by the 6-digit date.
            i = MaxID.Remove(0, 8)
            i = i + 1
            Num = i.ToString
        End If

        ' Pads the counter to five digits. For example, a maximum ending in 00042 gives i = 43,
        ' Num "43", length 2, so the pad is "000" and the suffix is 00043. From 100000 upward the
        ' pad is left unset and adds nothing.
        b = Num.Length
        If b = 1 Then
            a = "0000"
        ElseIf b = 2 Then
            a = "000"
        ElseIf b = 3 Then
            a = "00"
        ElseIf b = 4 Then
            a = "0"
        ElseIf b = 5 Then
            a = ""
        End If
        Num = My.Settings.KodeCabang & "" & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & a & i.ToString
        TBS_NoTrx = Num
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts the interest credit. Kode_Trx is 4001, Debet is 0, Kredit is Jumlah, and the new
    ''' balance is Saldo_Lalu + Jumlah. For example, 500,000 + 2,500 gives a stored Saldo of
    ''' 502,500.
    ''' </summary>
    Sub INSERT_TBS_Transaksi()
        Dim cmdSimpanan_Transaksi As New SqlCommand
        With cmdSimpanan_Transaksi
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 4001)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            .Parameters.AddWithValue("@Saldo", Saldo_Lalu + Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Bunga Tabungan Bulan " & Format(Date.Today.Date, "MMM yy") & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            ' CONN is not closed here. It is closed later in the same row by GET_NUM_JURNAL and
            ' the detail inserts.
            cmdSimpanan_Transaksi.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERROR INSERT TBS_Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the tax debit. Kode_Trx is 4003, Debet is Pajak, and the balance is Saldo_Lalu -
    ''' Pajak. For example, 502,500 - 500 stores 502,000.
    ''' </summary>
    Sub INSERT_TBS_Pajak()
        Dim cmdSimpanan_Transaksi As New SqlCommand
        With cmdSimpanan_Transaksi
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 4003)
            .Parameters.AddWithValue("@Debet", Pajak)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", Saldo_Lalu - Pajak)
            .Parameters.AddWithValue("@Keterangan", "Pajak Bunga Bulan " & Format(Date.Today.Date, "MMM yy") & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            cmdSimpanan_Transaksi.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERROR INSERT TBS_Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    'Bunga Bulanan
    Sub INSERT_TBS_Administrasi()
        Dim cmdSimpanan_Transaksi As New SqlCommand
        With cmdSimpanan_Transaksi
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 4002)
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", Saldo_Lalu - Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Administrasi Bulan " & Format(Date.Today.Date, "MMM yy") & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            cmdSimpanan_Transaksi.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    'Bunga Tabungan - Proses Jurnal Auto
    Sub GET_NUM_JURNAL()
        Dim dr As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE @Pattern", CONN.Open)
        ' The pattern matches the date anywhere in the number. Remove(0, 6) below still expects
        ' the matched maximum to begin with those six date digits.
        dr.Parameters.AddWithValue("@Pattern", "%" & Format(Date.Today.Date, "yyMMdd") & "%")
        Dim MaxID As Object
        Dim i As Integer
        MaxID = dr.ExecuteScalar
        If MaxID Is DBNull.Value Then
            i = 1001
        Else
            Me.JID = MaxID
            i = CInt(Me.JID.Remove(0, 6))
            i = i + 1
        End If
        Me.JID = Format(Date.Today.Date, "yyMMdd") & i.ToString
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Writes the journal head for the interest entry, with JID, today, type "Auto", Jumlah as the
    ''' nominal, and 0 in the last column. The positional VALUES list must match Jurnal_Head's
    ''' column order.
    ''' </summary>
    Sub INSERT_HEAD_JURNAL()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,@Jenis_Trx,@Nominal,0)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", Jumlah)
        End With
        Try
            cmdJurnal_Head.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' First journal line (Idx 1). It debits the interest-expense account from
    ''' MDI_Parent.By_Bunga_SS by Jumlah.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Bunga_Tabungan_Debet()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.By_Bunga_SS)
            .Parameters.AddWithValue("@NamaAkun", "Biaya Bunga Simpanan Sukarela")
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Bunga Tabungan No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    'Bunga Tabungan - Proses Jurnal Auto
    Sub INS_JURNAL_DETAIL_TBS_Kredit()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Simpanan_Sukarela)
            .Parameters.AddWithValue("@NamaAkun", "Tabungan Sukarela")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Bunga Tabungan No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Journal head for the admin entry. Its nominal is the configured fee, which btnSimpan_Click
    ''' requires to be above zero before this path runs.
    ''' </summary>
    Sub INSERT_HEAD_JURNAL_ADM()
        cmdJurnal_Head = New SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,@Jenis_Trx,@Nominal,0)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", My.Settings.TBS_Administrasi)
        End With
        Try
            cmdJurnal_Head.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub INS_JURNAL_DETAIL_TBS_Debet()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Simpanan_Sukarela)
            .Parameters.AddWithValue("@NamaAkun", "Tabungan Sukarela")
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Administrasi Tabungan No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Sub INS_JURNAL_DETAIL_Administrasi_Kredit()
        Dim cmdJurnal_Detail As New SqlCommand
        With cmdJurnal_Detail
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", Date.Today.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_Adm)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Administrasi")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Administrasi Tabungan No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
        End With
        Try
            cmdJurnal_Detail.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub
#End Region

#Region "REPORT"

    ''' <summary>
    ''' Fills the memorial-slip parameters on cryRpt. It must run after the report file is loaded,
    ''' because the parameter names are looked up in that report's definitions.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        'System
        GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions("Naper")
        ' Each block follows the same steps: take the field's current values, add one discrete
        ' value, and apply the collection back to the report.
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Date.Today.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Akun_Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.By_Bunga_SS
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Debet and Kredit both take the displayed total. The slip therefore shows a balanced
        ' entry of interest expense against savings, in the formatted text of that total.
        crParameterDiscreteValue.Value = txtBebanBunga.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Akun_Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.Simpanan_Sukarela
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtBebanBunga.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

    End Sub

    ''' <summary>
    ''' Reads the organisation name, address and phone from the System table. If several rows exist,
    ''' the last row read wins. On a read error all three become "-".
    ''' </summary>
    Sub GET_System()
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
        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Bulan is set before the refresh, because CEK_Posted and the report parameters depend on it.
    ''' </summary>
    Private Sub TBS_Bunga_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        Bulan = Date.Today.Date.ToString("yyyyMM")
        Me.Cursor = Cursors.WaitCursor
        btnRefresh.PerformClick()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the TBS_Nasabah_Q_T snapshot from TBS_Nasabah_Q, then reloads the grid, its
    ''' formatting and the total, in that order.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        lblDate.Text = Date.Today.Date.ToString("MMMM yy")
        'TBS_Nasabah dihitung saldo minimal yang mendapatkan bunga
        Dim cmdNasabah As New SqlCommand
        With cmdNasabah
            Try
                .Connection = CONN.Open
                ' Errors from the drop are ignored, for example when the table does not exist yet.
                ' SELECT INTO needs the table to be absent.
                .CommandText = "DROP Table [dbo].[TBS_Nasabah_Q_T]"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "SELECT * INTO TBS_Nasabah_Q_T FROM TBS_Nasabah_Q"
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
            'Daftar Beban Bunga Bulanan
            SELECT_TBS_Bunga()
            DG_TBS_Bunga()
            FORMAT_DG()
            SUM_DG()
        End With
    End Sub

    ''' <summary>
    ''' Runs the full month-end posting: interest, then tax, then admin. It runs only where the
    ''' Pusat setting is true.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As System.Object, e As System.EventArgs) Handles btnSimpan.Click
        If My.Settings.Pusat = False Then
            MsgBox("Transaksi Bunga Tabungan Hanya Dapat Dilakukan Di Server Pusat.", MsgBoxStyle.Critical)
            Exit Sub
        Else
            btnSimpan.Enabled = False
            ' Exit and logout stay disabled for the whole run and are re-enabled only after it
            ' returns. The save button itself stays disabled afterwards.
            MDI_Parent.ExitToolStripMenuItem.Enabled = False
            MDI_Parent.btnLogout.Enabled = False
            'Daftar Beban Bunga Bulanan
            Call PROSES_Bunga()
            'Daftar Pajak Bunga Bulanan
            Call PROSES_Pajak()
            'Administrasi Tabungan
            If My.Settings.TBS_Administrasi > 0 Then
                Call PROSES_Administrasi()
            Else
                MsgBox("Transaksi Administrasi Tabungan Tidak Diproses. Besar Administrasi Tabungan Belum Ditentukan. Mohon Tentukan besar Adminstrasi Tabungan di Menu Tools-->Setting-->Tabungan", MsgBoxStyle.Exclamation)
            End If
            ' Parses the formatted total in txtBebanBunga back into a number for the log entry.
            Call LOG("Insert", "Bunga Tabungan", "Multi", CDbl(txtBebanBunga.Text), "Melakukan pemrosesan bunga tabungan")
            MDI_Parent.ExitToolStripMenuItem.Enabled = True
            MDI_Parent.btnLogout.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A left click opens the process menu at the click point on the button.
    ''' </summary>
    Private Sub btnProcess_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnProcess.MouseClick
        If e.Button = MouseButtons.Left Then
            ContextMenu.Show(btnProcess, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared report type, then opens the general report form, inside the MDI parent
    ''' unless the mode is "Basic".
    ''' </summary>
    Private Sub CetakLaporanBebanBungaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CetakLaporanBebanBungaToolStripMenuItem.Click
        ReportType = "TBS Bunga Bulanan"
        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Loads rptTBS_BM.rpt from the Report folder under the startup path, fills its parameters,
    ''' logs it on to the database, and sends it to the default printer. The previously loaded
    ''' report is closed first.
    ''' </summary>
    Private Sub CetakBuktiMemorialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CetakBuktiMemorialToolStripMenuItem.Click
        Call GET_System()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\" & "rptTBS_BM.rpt")
        Call GET_PARAMETER()
        Call CrDBLogin()
        CR.ReportSource = cryRpt
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    ''' <summary>
    ''' After confirmation, checks the month's journal. If it is not posted, the handler clears the
    ''' grid and the total on screen. No database rows are changed here.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Msg = MsgBox("Transaksi ini akan membatalkan bunga bulan ini ke semua nasabah tabungan. Apakah akan dilanjutkan?", vbQuestion + vbYesNo)
        If Msg = MsgBoxResult.Yes Then
            CEK_Posted()
            If Not Posted Then
                With DG
                    .DataSource = Nothing
                End With
                txtBebanBunga.Text = 0
                MsgBox("Pembatalan transaksi sukses.", MsgBoxStyle.Information)
            Else
                MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the transaction list with status "Bunga" and refreshes it, as the admin run also does
    ''' when it finishes.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        With TBS_Transaksi_List
            .Status_Transaksi = "Bunga"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
            .btnRefresh.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' Runs only the tiered-rate update. No interest, tax or admin postings are made.
    ''' </summary>
    Private Sub btnBungaBertingkat_Click(sender As System.Object, e As System.EventArgs) Handles btnBungaBertingkat.Click
        Call PROSES_BungaBertingkat()
    End Sub
End Class
