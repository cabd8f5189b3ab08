' Lists scheduled term-savings premiums in a chosen date range and name filter, and collects each
' due premium by debiting the linked savings account and crediting the term-savings account.
' Refresh_Data fills two grids from TBB_AutoDebet: rows not yet collected (Sukses IS NULL) and
' rows already collected. PROSES_Transaksi walks the unprocessed rows and, per row, fills shared
' fields that the helper subs then read in a fixed order. CANCEL_TRX reverses one collected row
' inside a single transaction. The blnProses flag keeps a refresh from replacing the table while
' the processing loop is still iterating it.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Excel = ExcelLibrary.SpreadSheet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Text
Imports System.Reflection

Public Class TBB_AutoDebet

    'DATAGRID BELUM DIPROSES
    Dim strSQLTBB_AutoDebet As String
    Dim cmdTBB_AutoDebet As SqlCommand
    Dim daTBB_AutoDebet As SqlDataAdapter
    Dim drTBB_AutoDebet As SqlDataReader
    ''' <summary>
    ''' Each dataset is cleared and refilled on every refresh rather than recreated, so the grid
    ''' stays bound to the same object.
    ''' </summary>
    Dim dsTBB_AutoDebet As New DataSet
    Dim dtTBB_AutoDebet As New DataTable
    Dim dvTBB_AutoDebet As DataView

    'DATAGRID SUKSES
    Dim strSQLTBB_AutoDebet_Sukses As String
    Dim cmdTBB_AutoDebet_Sukses As SqlCommand
    Dim daTBB_AutoDebet_Sukses As SqlDataAdapter
    Dim drTBB_AutoDebet_Sukses As SqlDataReader
    Dim dsTBB_AutoDebet_Sukses As New DataSet
    Dim dtTBB_AutoDebet_Sukses As New DataTable
    Dim dvTBB_AutoDebet_Sukses As DataView


    ''' <summary>
    ''' Per-row working state: PROSES_Transaksi sets the account numbers, amount and premium date,
    ''' and the GET_ and INSERT/UPDATE subs read and write these fields instead of taking
    ''' parameters.
    ''' </summary>
    Dim TBS_NoTrx As String
    Dim TBB_NoTrx As String
    Dim strTBB_Rek As String
    Dim strTBS_Rek As String
    Dim TBSSaldo_Lalu As Double
    Dim TBBSaldo_Lalu As Double
    Dim Jumlah As Double
    Dim TglPremi As Date
    ''' <summary>
    ''' True while PROSES_Transaksi is looping; DoEvents inside the loop lets UI events fire, and
    ''' Refresh_Data and PROSES_Transaksi both exit early while it is set.
    ''' </summary>
    Dim blnProses As Boolean

    ''' <summary>
    ''' Runs the query prepared in strSQLTBB_AutoDebet, binds the result to DG and formats its
    ''' columns, so Refresh_Data must set the SQL text first.
    ''' </summary>
    Sub SELECT_TBB_AutoDebet()
        Try
            cmdTBB_AutoDebet = New SqlCommand
            cmdTBB_AutoDebet.Connection = CONN.Open
            cmdTBB_AutoDebet.CommandType = CommandType.Text

            cmdTBB_AutoDebet.CommandText = strSQLTBB_AutoDebet
            ' The name filter is wrapped in % wildcards, so an empty search box gives "%%" and
            ' matches every non-null name.
            cmdTBB_AutoDebet.Parameters.AddWithValue("@Nama", "%" & txtCariNama.Text & "%")
            ' The picker date is sent as the bound; BETWEEN includes both ends.
            cmdTBB_AutoDebet.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdTBB_AutoDebet.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            daTBB_AutoDebet = New SqlDataAdapter(cmdTBB_AutoDebet)
            ' Clearing before Fill stops a second refresh from appending duplicate rows to the
            ' same table.
            dsTBB_AutoDebet.Clear()

            daTBB_AutoDebet.Fill(dsTBB_AutoDebet, "MDT_TBB_AutoDebet")
            ' PROSES_Transaksi iterates this table, so it always reflects the last refresh.
            dtTBB_AutoDebet = dsTBB_AutoDebet.Tables("MDT_TBB_AutoDebet")

            With DG
                .DataSource = dsTBB_AutoDebet.DefaultViewManager
                .DataMember = "MDT_TBB_AutoDebet"

                .Columns("No_Rek").Width = 100
                .Columns("TBS_Rek").Width = 100
                .Columns("Nama").Width = 200
                .Columns("Jenis").Width = 50

                With .Columns("Premi")
                    .Width = 80
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0"
                End With

                .Columns("Tgl_Premi").Width = 70
                .Columns("Tgl_Trx").Width = 70
                .Columns("No_Trx_TBB").Width = 100
                .Columns("No_Trx_TBS").Width = 100

                .Columns("Sukses").Width = 70
            End With

            ' Rows whose Keterangan is filled were rejected by UPDATE_TBB_AutoDebetFAiled and
            ' remain unprocessed, so they are painted red to stand out.
            For x As Integer = 0 To DG.RowCount - 1
                If Not DG.Rows(x).Cells("Keterangan").Value Is DBNull.Value Then
                    DG.Rows(x).DefaultCellStyle.BackColor = Color.Red
                End If
            Next


        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as SELECT_TBB_AutoDebet, but for DGSukses and with no row colouring.
    ''' </summary>
    Sub SELECT_TBB_AutoDebet_Sukses()
        Try
            cmdTBB_AutoDebet_Sukses = New SqlCommand
            cmdTBB_AutoDebet_Sukses.Connection = CONN.Open
            cmdTBB_AutoDebet_Sukses.CommandType = CommandType.Text

            cmdTBB_AutoDebet_Sukses.CommandText = strSQLTBB_AutoDebet_Sukses
            cmdTBB_AutoDebet_Sukses.Parameters.AddWithValue("@Nama", "%" & txtCariNama.Text & "%")
            cmdTBB_AutoDebet_Sukses.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            cmdTBB_AutoDebet_Sukses.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            daTBB_AutoDebet_Sukses = New SqlDataAdapter(cmdTBB_AutoDebet_Sukses)
            dsTBB_AutoDebet_Sukses.Clear()

            daTBB_AutoDebet_Sukses.Fill(dsTBB_AutoDebet_Sukses, "MDT_TBB_AutoDebet_Sukses")
            dtTBB_AutoDebet_Sukses = dsTBB_AutoDebet_Sukses.Tables("MDT_TBB_AutoDebet_Sukses")

            With DGSukses
                .DataSource = dsTBB_AutoDebet_Sukses.DefaultViewManager
                .DataMember = "MDT_TBB_AutoDebet_Sukses"

                .Columns("No_Rek").Width = 100
                .Columns("TBS_Rek").Width = 100
                .Columns("Nama").Width = 200
                .Columns("Jenis").Width = 50

                With .Columns("Premi")
                    .Width = 80
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .DefaultCellStyle.Format = "###,##0"
                End With

                .Columns("Tgl_Premi").Width = 70
                .Columns("Tgl_Trx").Width = 70
                .Columns("No_Trx_TBB").Width = 100
                .Columns("No_Trx_TBS").Width = 100

                .Columns("Sukses").Width = 70
            End With

        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub Refresh_Data()
        ' Skipping while blnProses is set keeps dtTBB_AutoDebet from being refilled under the
        ' running For Each loop.
        If blnProses Then Exit Sub

        ' The two queries differ only in the Sukses test, so every row in the range shows up in
        ' exactly one grid.
        strSQLTBB_AutoDebet = "Select * From TBB_AutoDebet WHERE Nama Like @Nama AND Tgl_Premi Between @Dari AND @Sampai AND Sukses IS NULL Order By Tgl_Trx ASC, Tgl_Premi ASC"
        SELECT_TBB_AutoDebet()

        strSQLTBB_AutoDebet_Sukses = "Select * From TBB_AutoDebet WHERE Nama Like @Nama AND Tgl_Premi Between @Dari AND @Sampai AND Sukses IS NOT NULL Order By Tgl_Trx ASC, Tgl_Premi ASC"
        SELECT_TBB_AutoDebet_Sukses()
    End Sub

    ''' <summary>
    ''' Builds the next TBB_Transaksi number for today: a prefix of KodeCabang, IDKomputer and
    ''' yyMMdd, followed by a sequence padded to 4 digits.
    ''' </summary>
    Sub GET_NUM_TBB()
        Dim NoUrut As Integer
        Dim isi As String
        Dim IsiNol As String
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBB_Transaksi WHERE No_Trx LIKE @Pola", CONN.Open)
        cmd.Parameters.AddWithValue("@Pola", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim count As Object = cmd.ExecuteScalar
        ' With no number for today yet, the sequence starts at 1 and becomes "0001".
        If count Is DBNull.Value Then
            NoUrut = 1
            isi = 1
        Else
            ' count is an Object, so Remove and the conversion to Integer are late-bound: the
            ' first 8 characters are dropped and the rest is parsed. For example, a remaining
            ' "0041" gives 41, then 42, padded to "0042".
            NoUrut = count.Remove(0, 8)
            NoUrut += 1
            isi = NoUrut.ToString
        End If
        Dim panjangdata As Integer = isi.Length
        If (panjangdata = 1) Then
            IsiNol = "000"
        ElseIf (panjangdata = 2) Then
            IsiNol = "00"
        ElseIf (panjangdata = 3) Then
            IsiNol = "0"
        ElseIf (panjangdata = 4) Then
            IsiNol = ""
        End If
        ' The padding only covers up to 4 digits; NoUrut is appended after the zeros.
        isi = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(DateTime.Today, "yyMMdd") & IsiNol & NoUrut.ToString
        TBB_NoTrx = isi
        ' Closes the shared connection that CONN.Open handed to the command.
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Same as GET_NUM_TBB but for TBS_Transaksi, with the sequence padded to 5 digits, so 1
    ''' becomes "00001" and 123 becomes "00123".
    ''' </summary>
    Sub GET_NUM_TBS()
        Dim NoUrut As Integer
        Dim isi As String
        Dim IsiNol As String
        Dim cmd As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBS_Transaksi WHERE No_Trx LIKE @Pola", CONN.Open)
        cmd.Parameters.AddWithValue("@Pola", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim count As Object = cmd.ExecuteScalar
        If count Is DBNull.Value Then
            NoUrut = 1
            isi = 1
        Else
            NoUrut = count.Remove(0, 8)
            NoUrut += 1
            isi = NoUrut.ToString
        End If
        Dim panjangdata As Integer = isi.Length
        If (panjangdata = 1) Then
            IsiNol = "0000"
        ElseIf (panjangdata = 2) Then
            IsiNol = "000"
        ElseIf (panjangdata = 3) Then
            IsiNol = "00"
        ElseIf (panjangdata = 4) Then
            IsiNol = "0"
        ElseIf (panjangdata = 5) Then
            IsiNol = ""
        End If
        isi = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(DateTime.Today, "yyMMdd") & IsiNol & NoUrut.ToString
        TBS_NoTrx = isi
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Reserves TBS_NoTrx by inserting a row that holds only the number. UPDATE_TBS_Transaksi later
    ''' fills that row, and a later GET_NUM_TBS sees it as the current maximum.
    ''' </summary>
    Sub INS_NUM_TBS()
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
    ''' Reads the current term-savings balance for strTBB_Rek from column ordinal 14 of
    ''' TBB_Nasabah_Q. A missing account or any error yields 0.
    ''' </summary>
    Sub GET_TBB_Saldo_Lalu()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select * From TBB_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", strTBB_Rek)
            Try
                Reader = CMD.ExecuteReader
                If Reader.Read Then
                    TBBSaldo_Lalu = Reader.GetValue(14)
                Else
                    TBBSaldo_Lalu = 0
                End If
            Catch ex As Exception
                MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                TBBSaldo_Lalu = 0
            End Try
        End With
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Reads the savings balance for strTBS_Rek from column ordinal 7 of TBS_Nasabah_Q. A missing
    ''' account or an error yields 0, which makes the row fail the balance check unless the premium
    ''' is 0 or less.
    ''' </summary>
    Sub GET_TBS_Saldo_Lalu()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Nasabah_Q Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", strTBS_Rek)
            Try
                Reader = CMD.ExecuteReader
                If Reader.Read Then
                    TBSSaldo_Lalu = Reader.GetValue(7)
                Else
                    TBSSaldo_Lalu = 0
                End If
            Catch ex As Exception
                MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                TBSSaldo_Lalu = 0
            End Try
        End With
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Writes the credit to the term-savings account; the positional VALUES list depends on
    ''' TBB_Transaksi having exactly these 11 columns in this order.
    ''' </summary>
    Sub INSERT_TBB_Transaksi()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBB_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strTBB_Rek)
            .Parameters.AddWithValue("@Tgl_Trx", DateTime.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", "1001")
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", Jumlah)
            ' New running balance is the previous one plus the premium, e.g. 500,000 + 100,000 =
            ' 600,000.
            .Parameters.AddWithValue("@Saldo", TBBSaldo_Lalu + Jumlah)
            .Parameters.AddWithValue("@Keterangan", "AutoDebet")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", MDI_Parent.Simpanan_Sukarela)
            .CommandText = "Insert Into TBB_Transaksi VALUES (@No_Trx, @No_Rek, @Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID,@Kas_ID)"
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Turns the placeholder row from INS_NUM_TBS into the debit on the savings account; without
    ''' that earlier insert, the WHERE No_Trx match finds nothing and no debit is recorded.
    ''' </summary>
    Sub UPDATE_TBS_Transaksi()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strTBS_Rek)
            .Parameters.AddWithValue("@Tgl_Trx", DateTime.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 2003)
            .Parameters.AddWithValue("@Debet", Jumlah)
            .Parameters.AddWithValue("@Kredit", 0)
            ' Balance after the debit, e.g. 250,000 - 100,000 = 150,000. PROSES_Transaksi already
            ' checked that the savings balance covers Jumlah.
            .Parameters.AddWithValue("@Saldo", TBSSaldo_Lalu - Jumlah)
            .Parameters.AddWithValue("@Keterangan", "Auto Debet Tabungan Berjangka Rek. Nomor " & strTBB_Rek & "")
            .Parameters.AddWithValue("@Jurnal_ID", "Auto_TBB")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            .CommandText = "UPDATE TBS_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet,Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID,Kas_ID=@Kas_ID WHERE No_Trx=@No_Trx"
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Marks the schedule row as collected and stores both transaction numbers, which moves it to
    ''' the Sukses grid and gives CANCEL_TRX the numbers to delete.
    ''' </summary>
    Sub UPDATE_TBB_AutoDebet()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx_TBB", TBB_NoTrx)
            .Parameters.AddWithValue("@No_Trx_TBS", TBS_NoTrx)
            .Parameters.AddWithValue("@No_Rek", strTBB_Rek)
            .Parameters.AddWithValue("@Tgl_Trx", DateTime.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 2003)
            .Parameters.AddWithValue("@Sukses", 1)
            .Parameters.AddWithValue("@Tgl_Premi", CStr(TglPremi))
            ' The row is identified by account plus premium date, the latter sent as the string
            ' form of TglPremi.
            .CommandText = "UPDATE TBB_AutoDebet SET Tgl_Trx=@Tgl_Trx,No_Trx_TBB=@No_Trx_TBB,No_Trx_TBS=@No_Trx_TBS,Sukses=@Sukses WHERE No_Rek=@No_Rek AND Tgl_Premi=@Tgl_Premi"
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Records the insufficient-balance note on the schedule row but leaves Sukses NULL, so the row
    ''' stays unprocessed and is painted red on the next refresh.
    ''' </summary>
    Sub UPDATE_TBB_AutoDebetFAiled()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", strTBB_Rek)
            .Parameters.AddWithValue("@Tgl_Premi", CStr(TglPremi))
            .CommandText = "UPDATE TBB_AutoDebet SET Keterangan='Saldo Tidak Cukup' WHERE No_Rek=@No_Rek AND Tgl_Premi=@Tgl_Premi"
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Collects every row currently in dtTBB_AutoDebet. For each row, the savings balance is
    ''' checked first, and only a covered premium creates transactions.
    ''' </summary>
    Sub PROSES_Transaksi()
        If blnProses Then Exit Sub
        PB.Value = 0
        If dtTBB_AutoDebet.Rows.Count <= 0 Then
            MsgBox("No Data", MsgBoxStyle.Exclamation)

        Else
            PB.Maximum = dtTBB_AutoDebet.Rows.Count
            ' Set before the loop and cleared in Finally, so an exception mid-loop does not leave
            ' refreshes blocked.
            blnProses = True
            Try
            For Each row As DataRow In dtTBB_AutoDebet.Rows
                ' DoEvents keeps the progress bar painting, but it also lets other handlers run,
                ' which is why blnProses guards them.
                System.Windows.Forms.Application.DoEvents()
                ' The values are read by column position of SELECT *: 0 term-savings account, 1
                ' savings account, 4 premium, 5 premium date.
                strTBB_Rek = row(0)
                strTBS_Rek = row(1)
                Jumlah = row(4)
                TglPremi = row(5)

                GET_TBS_Saldo_Lalu()

                ' A balance exactly equal to the premium is accepted and leaves the savings
                ' balance at 0.
                If TBSSaldo_Lalu >= Jumlah Then

                    ' Numbers are generated, and the TBS one reserved, before any balances are
                    ' written, so both transaction numbers exist when UPDATE_TBB_AutoDebet stores
                    ' them.
                    GET_NUM_TBB()
                    GET_NUM_TBS()
                    INS_NUM_TBS()

                    ' The term-savings balance is read just before the insert so the new running
                    ' balance builds on the latest stored value.
                    GET_TBB_Saldo_Lalu()
                    INSERT_TBB_Transaksi()
                    UPDATE_TBS_Transaksi()
                    UPDATE_TBB_AutoDebet()

                Else
                    UPDATE_TBB_AutoDebetFAiled()
                End If

                PB.Value += 1
            Next
            Finally
                blnProses = False
            End Try
            LOG("Insert", "Auto Debet TBJ", "Multi", 0, "")
            ' Going through the Refresh button reloads both grids once blnProses is cleared.
            btnRefresh.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Undoes one collected premium from the current DGSukses row. It deletes both transactions and
    ''' clears the schedule row's result fields in one SQL transaction.
    ''' </summary>
    Sub CANCEL_TRX()
        Dim trxBatal As SqlTransaction = Nothing
        Try

            If DGSukses.RowCount <= 0 Then
                Exit Sub
            End If
            Msg = MsgBox("Batalkan Transaksi?", MsgBoxStyle.YesNo)
            If Msg = vbNo Then
                Exit Sub
            End If

            With DGSukses
                ' These ordinals follow the same column order as the processing loop: 8 and 7 are
                ' the TBS and TBB transaction numbers, 0 the account and 5 the premium date.
                Dim No_Trx_TBS As String = .Item(8, .CurrentRow.Index).Value
                Dim No_Trx_TBB As String = .Item(7, .CurrentRow.Index).Value
                Dim No_Rek As String = .Item(0, .CurrentRow.Index).Value
                Dim Tgl_Premi As Date = .Item(5, .CurrentRow.Index).Value

                Dim cmdDelete As New SqlCommand
                cmdDelete.Connection = CONN.Open
                ' All three statements share this transaction, so a failure partway leaves neither
                ' transaction deleted without the schedule row also being reset.
                trxBatal = cmdDelete.Connection.BeginTransaction()
                cmdDelete.Transaction = trxBatal
                cmdDelete.Parameters.AddWithValue("@No_Trx_TBS", No_Trx_TBS)
                cmdDelete.Parameters.AddWithValue("@No_Trx_TBB", No_Trx_TBB)
                cmdDelete.Parameters.AddWithValue("@No_Rek", No_Rek)
                cmdDelete.Parameters.AddWithValue("@Tgl_Premi", CStr(Tgl_Premi))
                cmdDelete.CommandText = "DELETE FROM TBS_Transaksi WHERE No_Trx=@No_Trx_TBS"
                cmdDelete.ExecuteNonQuery()

                cmdDelete.CommandText = "DELETE FROM TBB_Transaksi WHERE No_Trx=@No_Trx_TBB"
                cmdDelete.ExecuteNonQuery()

                ' Resetting Sukses and Keterangan to NULL returns the row to the unprocessed grid
                ' without the red mark, so it can be collected again.
                cmdDelete.CommandText = "UPDATE TBB_AutoDebet SET Tgl_Trx= NULL, No_Trx_TBB = NULL,No_Trx_TBS = NULL, Sukses = NULL, Keterangan = NULL WHERE No_Rek=@No_Rek AND Tgl_Premi=@Tgl_Premi"
                cmdDelete.ExecuteNonQuery()
                trxBatal.Commit()
                cmdDelete = Nothing

                LOG("Delete", "Auto Debet TBJ", "TBS:" & No_Trx_TBS & " TBB:" & No_Trx_TBB & "", .Item("Premi", .CurrentRow.Index).Value, "")
            End With
            Refresh_Data()
        Catch ex As Exception
            ' After Commit the transaction has no connection, so a later error from LOG or the
            ' refresh skips the rollback.
            If trxBatal IsNot Nothing AndAlso trxBatal.Connection IsNot Nothing Then trxBatal.Rollback()
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Refresh_Data()
    End Sub

    ''' <summary>
    ''' Opens on the current month: the range bounds come from GetFirstDayOfMonth and
    ''' GetLastDayOfMonth, and both grids load immediately.
    ''' </summary>
    Private Sub TBB_AutoDebet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        dtDari.Text = GetFirstDayOfMonth(Date.Today.Date)
        dtSampai.Text = GetLastDayOfMonth(Date.Today.Date)

        Refresh_Data()
    End Sub

    ''' <summary>
    ''' Every keystroke reruns both queries.
    ''' </summary>
    Private Sub txtCariNama_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCariNama.TextChanged
        Refresh_Data()
    End Sub

    Private Sub btnProses_Click(sender As System.Object, e As System.EventArgs) Handles btnProses.Click
        ' The confirmation appears only when neither bound equals today; if either bound is today,
        ' processing starts at once.
        If dtDari.Value.Date <> Date.Today.Date And dtSampai.Value.Date <> Date.Today.Date Then
            Msg = MsgBox("Yakin memproses data selain data hari ini?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If Msg = vbYes Then
                PROSES_Transaksi()
            End If
        Else
            PROSES_Transaksi()
        End If
    End Sub

    Private Sub BatalkanTransaksiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BatalkanTransaksiToolStripMenuItem.Click
        CANCEL_TRX()
    End Sub

    ''' <summary>
    ''' The Delete key on the collected grid is a shortcut for the same cancellation as the context
    ''' menu item.
    ''' </summary>
    Private Sub DGSukses_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGSukses.KeyDown
        If e.KeyCode = Keys.Delete Then
            CANCEL_TRX()
        End If
    End Sub
End Class
