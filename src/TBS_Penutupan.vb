' Lets an operator pick savings accounts to close, review them, and then close them in bulk. Get
' copies the matching rows from TBS_Max into the work table TBS_Max_Temp. Refresh loads that table
' into the shared dataset, binds and formats the grid, and shows the total balance and count;
' pressing Delete on a row removes that account from the work table before closing. Both save
' buttons loop over the loaded DataTable, keeping the current row in the fields strNoRek, strNama
' and Jumlah. The first button also writes a withdrawal of the whole balance and removes the
' account from the work table, while the second only marks it inactive. A memorial slip can be
' printed through Crystal Reports, and the loaded rows can be exported to an Excel file.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Public Class TBS_Penutupan

    ''' <summary>
    ''' Current year and month as yyyyMM, set on load; used as the journal number in CEK_Posted and
    ''' as the No_Trx and Jurnal_ID report parameters.
    ''' </summary>
    Dim Bulan As String
    ''' <summary>
    ''' TBS_NoTrx is set by GET_NUM_TBS and read by INSERT_TBS_Transaksi; strNoRek and strNama hold
    ''' the account number and name of the row being processed.
    ''' </summary>
    Dim TBS_NoTrx, strNoRek, strNama As String
    ''' <summary>
    ''' Jumlah is the current row's balance, used as the withdrawal amount and the journal amounts;
    ''' JID is the journal number built by GET_NUM_JURNAL.
    ''' </summary>
    Dim Jumlah As Double, JID As String
    Dim Saldo_Lalu, Saldo As Double
    ''' <summary>
    ''' The error is swallowed because the work table may not exist, for example on the first load.
    ''' </summary>
    Public Sub DropTemp()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            Try
                .CommandText = "DROP TABLE TBS_Max_Temp"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds TBS_Max_Temp from TBS_Max using the filter, cutoff date and minimum balance on the
    ''' form; SELECT INTO needs the target table to be absent, hence the drop first.
    ''' </summary>
    Public Sub CreateTemp()

        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            ' When the table is not there the drop fails, and the empty Catch lets creation go on.
            Try
                .CommandText = "DROP TABLE TBS_Max_Temp"
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Try
                ' Active accounts whose balance is at most the minimum and whose last transaction
                ' is on or before the cutoff; with a minimum of 10,000, a balance of 8,000
                ' qualifies and 12,000 does not.
                If cboFilter.Text = "Aktif" Then
                    .CommandText = "SELECT * INTO TBS_Max_Temp FROM TBS_Max WHERE Saldo<=@Saldo AND Last_Trx<=@Last_Trx AND Aktif=1 Order By No_Rek"
                    .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtMinSaldo.Text))
                    .Parameters.AddWithValue("@Last_Trx", dtLast.Value.Date)
                Else
                    ' Inactive accounts that still hold a positive balance and have an old last
                    ' transaction; the minimum balance is ignored. For any other filter text,
                    ' CommandText is still the DROP, so the call below fails into the empty Catch
                    ' and no work table is created.
                    If cboFilter.Text = "Tidak Aktif Dengan Saldo" Then
                        .CommandText = "SELECT * INTO TBS_Max_Temp FROM TBS_Max WHERE Last_Trx<=@Last_Trx AND Aktif=0 AND Saldo>0 Order By No_Rek"
                        .Parameters.AddWithValue("@Last_Trx", dtLast.Value.Date)
                    End If
                End If
                .ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End With
    End Sub


    ''' <summary>
    ''' Clearing first makes a refresh replace the rows rather than append to them; dtTBS_Penutupan
    ''' then points at the filled table, which both closing loops iterate.
    ''' </summary>
    Public Sub SELECT_TBS_Penutupan()
        Try
            cmdTBS_Penutupan = New SqlCommand
            With cmdTBS_Penutupan
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From TBS_Max_Temp"
            End With
            daTBS_Penutupan = New SqlClient.SqlDataAdapter(cmdTBS_Penutupan)
            dsTBS_Penutupan.Clear()
            daTBS_Penutupan.Fill(dsTBS_Penutupan, "MDT_TBS_Penutupan")
            CONN.Close()
            dtTBS_Penutupan = dsTBS_Penutupan.Tables("MDT_TBS_Penutupan")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through DefaultViewManager with the table name as DataMember shows the same rows the
    ''' closing loop reads.
    ''' </summary>
    Public Sub DG_TBS_Penutupan()
        With DG
            .DataSource = dsTBS_Penutupan.DefaultViewManager
            .DataMember = "MDT_TBS_Penutupan"
        End With
    End Sub
    ''' <summary>
    ''' Column positions follow TBS_Max, copied by SELECT *: account number, name, balance, last
    ''' transaction and active flag, the same positions read as dr(0) to dr(2) in the loops. The
    ''' ###,##0 format adds thousand separators and no decimals, so 1234567 shows as 1,234,567.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 90
            .Columns(1).Width = 150
            With .Columns(2)
                .HeaderText = "Saldo"
                .Width = 80
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(3)
                .HeaderText = "Last Trans"
                .Width = 80
            End With
            With .Columns(4)
                .HeaderText = "Aktif"
                .Width = 50
            End With

        End With
    End Sub
    ''' <summary>
    ''' The aggregate query always returns one row; on an empty work table SUM is NULL, so both
    ''' boxes show 0, which also matches the zero count.
    ''' </summary>
    Public Sub SUM_DG()
        Dim cmd As New SqlClient.SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select SUM(Saldo),COUNT(No_Rek) From TBS_Max_Temp"
        End With

        Try
            Reader = cmd.ExecuteReader
            While Reader.Read
                If Reader.GetValue(0) Is DBNull.Value Then
                    txtSaldo.Text = Format(0D, "###,##0")
                    txtCount.Text = Format(0D, "###,##0")
                Else
                    txtSaldo.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
                    txtCount.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
                End If
            End While
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the Posted flag of the journal whose number equals Bulan; if several rows match, the
    ''' last read wins, and if none match, Posted keeps its previous value. Bulan goes into the SQL
    ''' without quotes, so the server reads it as a number.
    ''' </summary>
    Public Sub CEK_Posted()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=" & Bulan & ""
        End With
        Try

            Reader = cmdJurnal_Head.ExecuteReader
            While (Reader.Read())
                Posted = Reader.GetBoolean(0)
            End While
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)

            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Closes every loaded account with a withdrawal: for each row it reserves a number, inserts a
    ''' debit of the whole balance, then deactivates the account and removes it from the work table.
    ''' Each statement runs on its own, with no enclosing transaction, so after an error the
    ''' accounts already handled stay closed and the Catch only restores the cursor and the close
    ''' button.
    ''' </summary>
    Public Sub PROSES_Penutupan()
        Try
            If dtTBS_Penutupan.Rows.Count <= 0 Then
                MsgBox("No Data", MsgBoxStyle.Exclamation)
            Else
                Dim dr As DataRow
                Dim N As Integer

                N = dtTBS_Penutupan.Rows.Count
                ' The remaining count is N minus the progress value, so after 2 of 5 rows the
                ' label shows 3.
                PB.Maximum = N
                PB.Value = 0
                lblRemaining.Text = N & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                ' Closing is blocked during the loop because DoEvents lets button clicks through.
                btnTutup.Enabled = False
                ' The loop walks the in-memory DataTable, not the work table, so the deletes below
                ' do not change the rows being enumerated.
                For Each dr In dtTBS_Penutupan.Rows
                    ' Lets the progress bar and labels repaint between rows.
                    Application.DoEvents()

                    strNoRek = dr(0)
                    strNama = dr(1)
                    Jumlah = dr(2)

                    ' Must run before each insert: it reads the highest number already stored, so
                    ' each account gets the number after the previous insert.
                    GET_NUM_TBS()
                    ' An insert error is shown in a message box and stops the run before the
                    ' account below is set inactive.
                    INSERT_TBS_Transaksi()
                    Dim cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = CONN.Open
                        ' Both statements run in one batch and share the @No_Rek parameter.
                        .CommandText = "UPDATE TBS_Nasabah SET Aktif=0 WHERE No_Rek=@No_Rek; DELETE FROM TBS_Max_Temp WHERE No_Rek=@No_Rek"
                        .Parameters.AddWithValue("@No_Rek", strNoRek)
                        .ExecuteNonQuery()
                    End With
                    PB.Value += 1
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    lblRemaining.Text = N - PB.Value & " Record Remaining"
                Next
                ' Refresh re-reads TBS_Max_Temp, from which this loop removes each closed account,
                ' so only accounts not yet closed stay listed.
                btnRefresh.PerformClick()
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
                MsgBox("Transaksi Penutupan Penutupann Sukses.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
            Me.Cursor = Cursors.Default
            btnTutup.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Same loop as PROSES_Penutupan, but it only sets Aktif=0: no number is reserved, no
    ''' TBS_Transaksi row is written, and the account stays in the work table, so the Refresh below
    ''' lists it again.
    ''' </summary>
    Public Sub PROSES_Penutupan2()
        Try
            If dtTBS_Penutupan.Rows.Count <= 0 Then
                MsgBox("No Data", MsgBoxStyle.Exclamation)
            Else
                Dim dr As DataRow
                Dim N As Integer

                N = dtTBS_Penutupan.Rows.Count
                PB.Maximum = N
                PB.Value = 0
                lblRemaining.Text = N & " Record Remaining"
                Me.Cursor = Cursors.WaitCursor
                btnTutup.Enabled = False
                For Each dr In dtTBS_Penutupan.Rows
                    Application.DoEvents()

                    strNoRek = dr(0)
                    strNama = dr(1)
                    Jumlah = dr(2)
                    Dim cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = CONN.Open
                        .CommandText = "UPDATE TBS_Nasabah SET Aktif=0 WHERE No_Rek=@No_Rek"
                        .Parameters.AddWithValue("@No_Rek", strNoRek)
                        .ExecuteNonQuery()
                    End With
                    PB.Value += 1
                    lblProcess.Text = strNoRek & " : " & strNama & " ----> " & Format(CDec(Jumlah), "###,##0") & ""
                    lblRemaining.Text = N - PB.Value & " Record Remaining"
                Next
                btnRefresh.PerformClick()
                Me.Cursor = Cursors.Default
                btnTutup.Enabled = True
                MsgBox("Transaksi Penutupan Penutupann Sukses.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Program Error" & vbCrLf & Err.Description)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the next TBS_Transaksi number as a prefix of KodeCabang, IDKomputer and today's
    ''' yyMMdd, followed by a five-digit counter, by looking up the highest stored number that
    ''' starts with that prefix.
    ''' </summary>
    Sub GET_NUM_TBS()
        Dim ctr As SqlClient.SqlCommand
        Dim nol As String
        Dim intctr As Integer
        Dim num As String

        ctr = New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE '" & My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today(), "yyMMdd") & "%'", CONN.Open)

        Dim vnew As Object
        vnew = ctr.ExecuteScalar
        ' No number with today's prefix yet, so the counter starts at 1.
        If vnew Is DBNull.Value Then
            intctr = 1
            num = 1
        Else
            ' Everything after the first eight characters is parsed as the counter and
            ' incremented; a remainder of "00042" gives 42, then 43.
            intctr = CInt(vnew.Remove(0, 8))
            intctr = intctr + 1
            num = intctr.ToString
        End If
        ' Pads the counter to five digits: "43" has length 2, so nol is "000" and the suffix is
        ' "00043". Six or more digits match no branch, so nol stays Nothing and concatenates as an
        ' empty string.
        Dim lenLT As Integer = num.Length

        If lenLT = 1 Then
            nol = "0000"
        ElseIf lenLT = 2 Then
            nol = "000"
        ElseIf lenLT = 3 Then
            nol = "00"
        ElseIf lenLT = 4 Then
            nol = "0"
        ElseIf lenLT = 5 Then
            nol = ""
        End If
        num = My.Settings.KodeCabang & "" & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & nol & intctr.ToString()
        TBS_NoTrx = num
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts the closing withdrawal: code 2002, debit equal to Jumlah, balance left at 0, dated
    ''' today, with the current User_ID and the default cash account. It reads TBS_NoTrx, strNoRek
    ''' and Jumlah from the fields, so GET_NUM_TBS and the row fields must be set first.
    ''' </summary>
    Sub INSERT_TBS_Transaksi()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strNoRek)
            .Parameters.AddWithValue("@Tgl_Trx", DateTime.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 2002)
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", 0)
            .Parameters.AddWithValue("@Keterangan", "Penutupan Tabungan")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "INSERT INTO TBS_Transaksi (No_Trx,No_Rek,Tgl_Trx,Kode_trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID,Kas_ID) VALUES (@No_Trx,@No_Rek,@Tgl_Trx,@Kode_trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERROR INSERT TBS_Transaksi " & ex.Message, MsgBoxStyle.Critical)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a journal number as today's yyMMdd plus a counter starting at 1001, from the highest
    ''' Jurnal_Head number that contains today's yyMMdd anywhere.
    ''' </summary>
    Public Sub GET_NUM_JURNAL()
        Dim ctr As SqlClient.SqlCommand
        ctr = New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM Jurnal_Head WHERE No_Trx  LIKE '%" & Format(Date.Today.Date, "yyMMdd") & "%'", CONN.Open)

        Dim vnew As Object
        Dim intctr As Integer
        vnew = ctr.ExecuteScalar
        If vnew Is DBNull.Value Then
            intctr = 1001
        Else
            JID = vnew
            ' The first six characters are the date; the rest is the counter, so a tail of 1004
            ' becomes 1005. With no number today, the result is the date followed by 1001.
            intctr = JID.Remove(0, 6)
            intctr = intctr + 1
        End If
        JID = Format(Date.Today.Date, "yyMMdd") & intctr.ToString
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Writes the journal header for JID; the values are positional, so their order must match the
    ''' Jurnal_Head columns. The nominal comes from the TBS_Administrasi setting, not from Jumlah,
    ''' and GET_NUM_JURNAL must run first. Errors are only shown, not rethrown.
    ''' </summary>
    Sub INSERT_HEAD_JURNAL_ADM()
        cmdJurnal_Head = New SqlClient.SqlCommand
        With cmdJurnal_Head
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,@Jenis_Trx,@Nominal,0)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", DateTime.Today.Date)
            .Parameters.AddWithValue("@Jenis_Trx", "Auto")
            .Parameters.AddWithValue("@Nominal", My.Settings.TBS_Administrasi)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' First journal line: a debit of Jumlah to the Simpanan_Sukarela account. Together with the
    ''' credit line below for the same Jumlah, the two lines balance. Errors are only shown, and the
    ''' connection is closed either way.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_TBS_Debet()

        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", DateTime.Today.Date)
            .Parameters.AddWithValue("@Idx", 1)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Simpanan_Sukarela)
            .Parameters.AddWithValue("@NamaAkun", "TaPenutupann Sukarela")
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Keterangan", "Administrasi TaPenutupann Sukarela No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
            CONN.Close()
        End With
    End Sub
    ''' <summary>
    ''' Second journal line: a credit of Jumlah to the Pendapatan_Adm account under the same JID,
    ''' with index 2.
    ''' </summary>
    Sub INS_JURNAL_DETAIL_Administrasi_Kredit()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", JID)
            .Parameters.AddWithValue("@Tanggal", DateTime.Today.Date)
            .Parameters.AddWithValue("@Idx", 2)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Pendapatan_Adm)
            .Parameters.AddWithValue("@NamaAkun", "Pendapatan Administrasi")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Penutupan TaPenutupann Sukarela No." & strNoRek & "")
            .CommandText = "Insert Into Jurnal_Detail VALUES (@No_Trx,@Tanggal,@Idx, @KodeAkun, @NamaAkun,@Debet, @Kredit, @Keterangan,0)"
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
            CONN.Close()
        End With
    End Sub


    ''' <summary>
    ''' Fills the report parameters by name, each block doing the same steps: look up the field,
    ''' take its current values, add one discrete value and apply it. The names must exist in the
    ''' loaded report, and GET_System runs first to fill Naper, Alamat and Telpon.
    ''' </summary>
    Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        GET_System()
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' No_Trx and Jurnal_ID both receive Bulan, the yyyyMM value set on load.
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Date.Today.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Akun_Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.By_Bunga_SS
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Debet")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Debet and Kredit both get txtSaldo.Text, the formatted total from SUM_DG, so the slip
        ' shows the same amount on both sides only after a Refresh.
        crParameterDiscreteValue.Value = txtSaldo.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Akun_Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = MDI_Parent.Simpanan_Sukarela
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Kredit")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtSaldo.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Bulan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone into the shared variables; if several rows exist,
    ''' the last one wins, and on an error each becomes "-".
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlClient.SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            While Reader.Read
                Naper = (Reader.GetValue(0))
                Alamat = (Reader.GetValue(1))
                Telpon = (Reader.GetValue(2))
            End While

        Catch ex As Exception
            Naper = "-"
            Alamat = "-"
            Telpon = "-"

            CONN.Close()
        End Try

        CONN.Close()
    End Sub

    Private Sub TBS_Penutupan_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        Me.BackColor = My.Settings.FormColour
        ' Bulan is fixed when the form opens and does not change while it stays open.
        Bulan = Format(Date.Today.Date, "yyyyMM")

        ' The default cutoff is three months before today.
        dtLast.Text = DateAdd(DateInterval.Month, -3, Date.Today.Date)
        txtMinSaldo.Text = Format(CDec(My.Settings.TBS_Saldo_Minimum), "###,##0")

        With cboFilter
            .Items.Clear()
            .Items.Add("Aktif")
            .Items.Add("Tidak Aktif Dengan Saldo")
            .Text = "Aktif"
        End With
        ' Dropping any leftover work table means the grid only shows rows chosen by Get in this
        ' session; a Refresh before Get finds no table and shows the error from
        ' SELECT_TBS_Penutupan.
        DropTemp()
    End Sub
    ''' <summary>
    ''' Order matters: the data is loaded before binding, and binding happens before the columns are
    ''' formatted. Both save buttons are enabled again here.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        SELECT_TBS_Penutupan()
        DG_TBS_Penutupan()
        FORMAT_DG()
        SUM_DG()

        btnSimpan.Enabled = True
        btnSimpan2.Enabled = True
    End Sub

    ''' <summary>
    ''' Allowed only when the Pusat setting is true, and only after two confirmations. The button is
    ''' disabled before the first prompt and is enabled again only by Refresh, so a cancelled prompt
    ''' needs a Refresh before another try. LOG runs whenever the second prompt is answered Yes,
    ''' because PROSES_Penutupan handles its own errors.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        If My.Settings.Pusat = False Then
            MsgBox("Transaksi Penutupan Tabungan Hanya Dapat Dilakukan Di Server Pusat.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        btnSimpan.Enabled = False
        Msg = MsgBox("Anda Yakin Akan Menutup Seluruh Tabungan Dengan Saldo Dibawah " & Format(CDec(txtMinSaldo.Text), "###,##0") & " dan Transaksi Terakhir Dibawah " & dtLast.Text & "?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel)
        If Msg = vbYes Then
            Msg = MsgBox("PERHATIAN. PROSES INI TIDAK DAPAT DIBATALKAN. LANJUTKAN?", MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel)
            If Msg = vbYes Then
                PROSES_Penutupan()
                LOG("Edit/Insert", "Penutupan Tabungan dan Tarik Saldo", "Multi", 0, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' A left click opens the form's context menu at the pointer.
    ''' </summary>
    Private Sub btnPrint_MouseClick(sender As Object, e As MouseEventArgs) Handles btnPrint.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.ContextMenu.Show(Me.btnPrint, e.Location)
        End If
    End Sub
    ''' <summary>
    ''' Closes the previous report and loads the template from the Report folder under the startup
    ''' path, then sets its parameters and database login and prints one copy. GET_System runs here
    ''' and again inside GET_PARAMETER.
    ''' </summary>
    Private Sub CetakBuktiMemorialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CetakBuktiMemorialToolStripMenuItem.Click
        GET_System()
        cryRpt.Close()
        cryRpt.Load((Application.StartupPath & "\Report\rptTBS_BM.rpt"))
        GET_PARAMETER()
        CrDBLogin()
        Me.CR.ReportSource = cryRpt
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub


    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the work table with the current filter, then reloads the grid through the Refresh
    ''' handler.
    ''' </summary>
    Private Sub btnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click
        CreateTemp()
        btnRefresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter reformats the amount with separators; empty or non-numeric text is left as typed.
    ''' </summary>
    Private Sub txtMinSaldo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMinSaldo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMinSaldo.Text = "" OrElse Not IsNumeric(txtMinSaldo.Text) Then
                Exit Sub
            Else
                txtMinSaldo.Text = Format(CDec(txtMinSaldo.Text), "###,##0")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the cutoff disables the first save button until a Refresh reloads a list that
    ''' matches.
    ''' </summary>
    Private Sub dtLast_ValueChanged(sender As Object, e As EventArgs) Handles dtLast.ValueChanged
        btnSimpan.Enabled = False
    End Sub

    Private Sub txtMinSaldo_TextChanged(sender As Object, e As EventArgs) Handles txtMinSaldo.TextChanged
        btnSimpan.Enabled = False
    End Sub

    ''' <summary>
    ''' Delete removes the selected account only from the work table, which keeps it out of the
    ''' closing run; TBS_Max is not touched, and the grid is then reloaded.
    ''' </summary>
    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Delete Then
            If DG.RowCount <= 0 Then
                Exit Sub
            Else
                Try
                    Dim cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = CONN.Open
                        .CommandText = "DELETE FROM TBS_Max_Temp WHERE No_Rek=@No_Rek"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@No_Rek", DG(0, DG.CurrentRow.Index).Value)
                        .ExecuteNonQuery()
                    End With
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
                btnRefresh.PerformClick()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same checks and prompts as btnSimpan_Click, but it runs PROSES_Penutupan2 and disables both
    ''' save buttons until Refresh.
    ''' </summary>
    Private Sub btnSimpan2_Click(sender As Object, e As EventArgs) Handles btnSimpan2.Click
        If My.Settings.Pusat = False Then
            MsgBox("Transaksi Penutupan TaPenutupann Hanya Dapat Dilakukan Di Server Pusat.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        btnSimpan.Enabled = False
        btnSimpan2.Enabled = False
        Msg = MsgBox("Anda Yakin Akan Menutup Seluruh TaPenutupann Dengan Saldo Dibawah " & Format(CDec(txtMinSaldo.Text), "###,##0") & " dan Transaksi Terakhir Dibawah " & dtLast.Text & "?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel)
        If Msg = vbYes Then
            Msg = MsgBox("PERHATIAN. PROSES INI TIDAK DAPAT DIBATALKAN. LANJUTKAN?", MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel)
            If Msg = vbYes Then
                PROSES_Penutupan2()
                LOG("Edit/Insert", "Penutupan Tabungan Tanpa Tarik Saldo", "Multi", 0, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the currently loaded dataset to "Tabungan Last Transaksi.xls" in the chosen folder,
    ''' passing the name "Last Transaksi"; the cursor is restored even when the write fails.
    ''' </summary>
    Private Sub btnIExport_Click(sender As Object, e As EventArgs) Handles btnIExport.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim xpath As String = fbd.SelectedPath

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Try
                WriteXLSFile(xpath & "/Tabungan Last Transaksi.xls", dsTBS_Penutupan, "Last Transaksi")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
    End Sub
End Class
