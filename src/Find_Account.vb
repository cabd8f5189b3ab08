' A pick-list form: it loads accounts from Akun_Daftar_Q into a grid and copies the chosen account
' number back into whichever form StatusAkun names. On load, StatusAkun (and for cash forms, that
' form's cmbPosisi) selects a query. The query is saved without its ORDER BY and then run, bound
' and formatted. Each keystroke in txtCari wraps the saved query in a name filter and reruns it.
' Double-click or Enter on a row hands the row's column 3 to the caller and closes the form. The
' methods share strSQLAkun, cmdAkun, daAkun, dsAkun, dtAkun and CONN.
Imports System.Data.SqlClient
Public Class Find_Account
    ''' <summary>
    ''' Holds the load-time account query minus its ORDER BY. Every search nests inside it, so
    ''' filtering by name never widens the set the caller allowed.
    ''' </summary>
    Dim strSQLAwal As String


    ''' <summary>
    ''' Runs whatever SQL is in strSQLAkun and refills the "MDT_Akun" table in dsAkun. dtAkun is
    ''' left pointing at that table. The same method serves both the load query and every search
    ''' query.
    ''' </summary>
    Public Sub SELECT_Akun()

        Try
            cmdAkun = New SqlCommand
            cmdAkun.Connection = CONN.Open
            cmdAkun.CommandType = CommandType.Text
            cmdAkun.CommandText = strSQLAkun
            ' Only the search query contains @Cari. Adding the parameter unconditionally would
            ' also be harmless for the load query, but this keeps the two paths using one method.
            If strSQLAkun.Contains("@Cari") Then
                ' The typed text goes in as a parameter value, not as SQL text, so quotes cannot
                ' break the statement. A % or _ typed by the user still acts as a LIKE wildcard.
                cmdAkun.Parameters.AddWithValue("@Cari", txtCari.Text)
            End If

            daAkun = New SqlDataAdapter(cmdAkun)
            ' Clearing first stops each search from appending its rows to those of the previous
            ' search.
            dsAkun.Clear()
            daAkun.Fill(dsAkun, "MDT_Akun")

            ' The connection is opened and closed around each call, so no connection stays open
            ' between keystrokes.
            CONN.Close()
            dtAkun = dsAkun.Tables("MDT_Akun")
        Catch ex As Exception
            ' On any failure the user sees the message and the connection is closed. dsAkun keeps
            ' whatever it held at the point of failure.
            MsgBox("Program error" & ex.Message)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binding through the DataSet's DefaultViewManager with DataMember "MDT_Akun" is what makes
    ''' the grid show the freshly filled table after each SELECT_Akun.
    ''' </summary>
    Public Sub DG_AKUN()
        With DGAkun
            .DataSource = dsAkun.DefaultViewManager
            .DataMember = "MDT_Akun"
        End With
    End Sub

    ''' <summary>
    ''' Relies on the column order of Akun_Daftar_Q: at least 15 columns, or indexing throws. Only
    ''' column 3 (account number), 4 (account name) and 14 (category) stay visible.
    ''' </summary>
    Public Sub FORMAT_DG()
        With DGAkun
            .Columns.Item(0).Visible = False
            .Columns.Item(1).Visible = False
            .Columns.Item(2).Visible = False
            .Columns.Item(3).HeaderText = "No.Per"
            .Columns.Item(3).Width = 70
            .Columns.Item(4).HeaderText = "Nama Perkiraan"
            .Columns.Item(4).Width = 300
            .Columns.Item(5).Visible = False
            .Columns.Item(6).Visible = False
            .Columns.Item(7).Visible = False
            .Columns.Item(8).Visible = False
            .Columns.Item(9).Visible = False
            .Columns.Item(10).Visible = False
            .Columns.Item(11).Visible = False
            .Columns.Item(12).Visible = False
            .Columns.Item(13).Visible = False
            .Columns.Item(14).HeaderText = "Category"
            .Columns.Item(14).Width = 100
        End With
    End Sub

    ''' <summary>
    ''' Column 3 of the current row is the value handed back. StatusAkun picks the receiving form,
    ''' and every matching branch closes this form. An unmatched StatusAkun leaves the form open
    ''' with nothing copied.
    ''' </summary>
    Public Sub DG_CLICK()
        ' With no rows, CurrentRow has nothing to index, so the whole hand-back is skipped.
        If DGAkun.Rows.Count > 0 Then
            If StatusAkun = "BKK" Then
                With Transaksi_Kas_Keluar
                    ' CEK_Akun is called only after txtNokun holds the new account number.
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                End With
                Me.Close()
            End If
            If StatusAkun = "BKM" Then
                With Transaksi_Kas_Masuk
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                End With
                Me.Close()
            End If
            If StatusAkun = "MUT" Then
                With Transaksi_Mutasi
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                End With
                Me.Close()
            End If
            If StatusAkun = "JUM" Then
                With Transaksi_Jurnal
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                End With
                Me.Close()
            End If
            If StatusAkun = "Buku Besar" Then
                With Buku_Besar
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                    ' Raises btnRefresh's Click as if the user pressed it, so the ledger form
                    ' reruns its own refresh with the chosen account.
                    .btnRefresh.PerformClick()
                End With
                Me.Close()
            End If
            If StatusAkun = "Buku Besar Rekap" Then
                With Buku_Besar_Rekap
                    .txtNokun.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    .CEK_Akun()
                    .btnRefresh.PerformClick()
                End With
                Me.Close()
            End If
            If StatusAkun = "Aktiva Jenis" Then
                With Aktiva_Jenis
                    ' The receiving form's Account_ID decides which of its three text boxes gets
                    ' the number. Any other value fills nothing, but the form still closes.
                    If .Account_ID = "HargaPerolehan" Then
                        .txtAkunHargaPerolehan.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Penyusutan" Then
                        .txtAkunPenyusutan.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Biaya" Then
                        .txtAkunBiaya.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                End With
                Me.Close()
            End If
            If StatusAkun = "Conected Account" Then
                ' Each Account_ID key fills exactly one text box. The pairing follows the key, not
                ' the box's name: for example "Persediaan" fills txtPiutang_Bulanan_ID and "HPP"
                ' fills txtPendapatan_Denda_ID. Keep the pairs together when editing.
                With Conected_Account
                    If .Account_ID = "Kas" Then
                        .txtKas_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Persediaan" Then
                        .txtPiutang_Bulanan_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Piutang" Then
                        .txtPiutang_Musiman_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Hutang" Then
                        .txtPendapatan_YMH_Diterima_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Penjualan" Then
                        .txtPendapatan_Bunga_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "HPP" Then
                        .txtPendapatan_Denda_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "ByDisc" Then
                        .txtPendapatan_Adm_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PndDisc" Then
                        .txtTab_Wajib_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "ByRetur" Then
                        .txtSimpanan_S.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PndHPP" Then
                        .txtByBunga_SS.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "ByHPP" Then
                        .txtDeposito.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PndStok" Then
                        .txtBy_Bunga_Deposito.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "ByStok" Then
                        .txtByStok_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Laba Ditahan" Then
                        .txtLabaDitahan_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "SP" Then
                        .txtSP.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "SW" Then
                        .txtSW.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "SS" Then
                        .txtSS.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "TBB" Then
                        .txtTBB.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Bunga_TBB" Then
                        .txtBunga_TBB.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PRK" Then
                        .txtPRK.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Bunga_PRK" Then
                        .txtBunga_PRK.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Denda_PRK" Then
                        .txtDenda_PRK.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Bunga_Giro" Then
                        .txtBunga_Giro.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Materai" Then
                        .txtMaterai_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Notaris" Then
                        .txtNotaris_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Asuransi" Then
                        .txtAsuransi_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "Pajak_Bunga" Then
                        .txtPajak_Bunga.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PPOB" Then
                        .txtPPOB.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "PPPOB" Then
                        .txtPPPOB.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                    If .Account_ID = "BPDBali" Then
                        .txtBPDBali.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If

                End With
                Me.Close()
            End If
            ' Users_Web accepts only the "Kas" key; any other Account_ID just closes the picker.
            If StatusAkun = "Users_Web" Then
                With Users_Web
                    If .Account_ID = "Kas" Then
                        .txtKas_ID.Text = DGAkun.Item(3, DGAkun.CurrentRow.Index).Value
                    End If
                End With
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The order matters here. The theme is applied first, then the query is chosen, then
    ''' strSQLAwal is derived from it, and only then does the query run.
    ''' </summary>
    Private Sub Find_Account_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        ' Puts the cursor in the search box, so typing starts filtering at once.
        txtCari.Select()

        ' Cash-out picks by side. If the caller's cmbPosisi is "Kredit", only CF=1 accounts are
        ' listed; if it is "Debet", only accounts with CF=0 and MT=0 are listed. Cash-in (BKM)
        ' below uses the reverse pairing. If cmbPosisi holds neither word, strSQLAkun keeps its
        ' value from the previous use.
        If StatusAkun = "BKK" Then
            With Transaksi_Kas_Keluar
                If .cmbPosisi.Text = "Kredit" Then
                    strSQLAkun = "Select * From Akun_Daftar_Q Where CF=1 Order By KodeAkun"
                ElseIf .cmbPosisi.Text = "Debet" Then
                    strSQLAkun = "Select * From Akun_Daftar_Q Where CF=0 And MT=0 Order By KodeAkun"
                End If
            End With
        ElseIf StatusAkun = "BKM" Then
            With Transaksi_Kas_Masuk
                If .cmbPosisi.Text = "Debet" Then
                    strSQLAkun = "Select * From Akun_Daftar_Q Where CF=1 Order By KodeAkun"
                ElseIf .cmbPosisi.Text = "Kredit" Then
                    strSQLAkun = "Select * From Akun_Daftar_Q Where CF=0 And MT=0 Order By KodeAkun"
                End If
            End With
        ElseIf StatusAkun = "MUT" Then
            ' Mutation (MUT) lists only accounts with MT=1, whatever the caller's state.
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar_Q Where MT=1 Order By KodeAkun"
            End With
        ElseIf StatusAkun = "JUM" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar_Q Order By KodeAkun"
            End With
        ElseIf StatusAkun = "Buku Besar" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar_Q Order By KodeAkun"
            End With
        ElseIf StatusAkun = "Buku Besar Rekap" Then
            With Transaksi_Kas_Masuk
                strSQLAkun = "Select * From Akun_Daftar_Q Order By KodeAkun"
            End With
        ElseIf StatusAkun = "Conected Account" Or StatusAkun = "Users_Web" Or StatusAkun = "Aktiva Jenis" Then
            strSQLAkun = "Select * From Akun_Daftar_Q Order By KodeAkun"
        End If


        ' The search keeps this choice of accounts.
        strSQLAwal = strSQLAkun.Replace(" Order By KodeAkun", "")

        ' FORMAT_DG must come after DG_AKUN, because the columns it hides and renames exist only
        ' once the grid is bound.
        SELECT_Akun()
        DG_AKUN()
        FORMAT_DG()
    End Sub


    Private Sub DGAkun_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGAkun.DoubleClick
        DG_CLICK()
    End Sub

    ''' <summary>
    ''' Enter on the grid picks the current row, the same as a double-click.
    ''' </summary>
    Private Sub DGAkun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGAkun.KeyDown
        If e.KeyCode = Keys.Enter Then
            DG_CLICK()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter or Down moves focus from the search box to the grid, so the user can arrow through
    ''' results and press Enter to pick.
    ''' </summary>
    Private Sub txtCari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            DGAkun.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            DGAkun.Focus()
        End If
    End Sub

    Private Sub txtCari_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCari.TextChanged
        ' The ORDER BY was stripped from strSQLAwal because SQL Server rejects ORDER BY inside a
        ' derived table without TOP; ordering is applied outside instead. For example, "Select *
        ' From Akun_Daftar_Q Where CF=1" becomes "Select * From (Select * From Akun_Daftar_Q Where
        ' CF=1) Akun Where NamaAkun Like '%' + @Cari + '%' Order By KodeAkun". Typing "kas" then
        ' keeps only names containing "kas". An empty box gives the pattern '%%', which matches
        ' every non-null name.
        strSQLAkun = "Select * From (" & strSQLAwal & ") Akun Where NamaAkun Like '%' + @Cari + '%' Order By KodeAkun"

        ' Runs on every keystroke. FORMAT_DG is not repeated, since the column layout was set at
        ' load.
        SELECT_Akun()
        DG_AKUN()
    End Sub

End Class
