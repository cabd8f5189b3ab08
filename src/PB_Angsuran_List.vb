' Lists installment payment transactions from PIUTANG_B_Header_Q for a date range, filtered by a
' branch and computer prefix on the transaction number, and shows totals of principal, interest,
' penalty and amount. Refresh writes the SQL text and prefix into shared fields, then
' SELECT_PB_Header fills the shared dataset, DG_PB_Head binds it, FORMAT_DG styles columns by
' position and SUM_DG recomputes totals with the same filters. Pressing Delete on a row runs
' checks (posted journal, edit permission, no later installment on the account) and then a chain
' of delete methods that read the current grid row and report failure through HapusGagal. A
' context menu reprints one receipt by filling Crystal Reports parameters from a joined row, and
' other menus open report, region and import forms.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class PB_Angsuran_List
  ''' <summary>
  ''' Set by CEK_Trx: True when the account already has an installment numbered higher than the
  ''' selected row, or when that check failed; either case blocks deletion.
  ''' </summary>
  Private AngsuranBiger As Boolean
  ''' <summary>
  ''' Reset to False only by DELETE_PB_Header; the later delete methods only set it to True, so
  ''' after the chain it is True if any step failed.
  ''' </summary>
  Private HapusGagal As Boolean
  Private PrefixTrx As String = "%"

  Public Sub SELECT_PB_Header()
    cmdPB_Head = New SqlCommand
    With cmdPB_Head
      .Connection = CONN.Open
      .CommandType = CommandType.Text
      .CommandText = strSQLPB_Head
      .Parameters.AddWithValue("@Prefix", PrefixTrx)
      ' Value.Date drops the time of day; BETWEEN includes both ends, so choosing the same day in
      ' both pickers lists that day's payments.
      .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
      .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
    End With
    Try
      daPB_Head = New SqlDataAdapter(cmdPB_Head)
      ' Clearing first keeps repeated refreshes from piling new rows on top of the old ones in the
      ' shared dataset.
      dsPB_Head.Clear()
      daPB_Head.Fill(dsPB_Head, "MDT_PB_Head")
      dtPB_Head = dsPB_Head.Tables("MDT_PB_Head")
      CONN.Close()
    Catch ex As Exception
      MsgBox("Program Error" & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Binds the grid through the dataset's view manager to the table filled by SELECT_PB_Header, so
  ''' it must run after that method.
  ''' </summary>
  Public Sub DG_PB_Head()
    With DG
      .DataSource = dsPB_Head.DefaultViewManager
      .DataMember = "MDT_PB_Head"
    End With
  End Sub
  ''' <summary>
  ''' Columns are addressed by position, so this depends on the column order of PIUTANG_B_Header_Q
  ''' and needs at least ten columns bound.
  ''' </summary>
  Public Sub FORMAT_DG()
    With DG
      .Columns.Item(0).Width = 90
      .Columns.Item(1).Width = 80
      .Columns.Item(2).Width = 150
      With .Columns.Item(3)
        .HeaderText = "No"
        .Width = 30
      End With
      .Columns.Item(4).Width = 70
      With .Columns.Item(5)
        .HeaderText = "Tgl_Angsur"
        .Width = 70
      End With
      With .Columns.Item(6)
        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' "###,##0" shows whole numbers with group separators and no decimals; under comma
        ' grouping 1234567 appears as 1,234,567.
        .DefaultCellStyle.Format = "###,##0"
      End With
      With .Columns.Item(7)
        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        .DefaultCellStyle.Format = "###,##0"
      End With
      With .Columns.Item(8)
        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        .DefaultCellStyle.Format = "###,##0"
      End With
      With .Columns.Item(9)
        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        .DefaultCellStyle.Format = "###,##0"
      End With
    End With
  End Sub
  ''' <summary>
  ''' Recomputes the four totals with the same branch, computer and date filters as btnRefresh, so
  ''' the text boxes match the rows in the grid.
  ''' </summary>
  Public Sub SUM_DG()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      ' Three cases: neither box checked narrows to this branch and computer, only all-computers
      ' narrows to this branch, and all-branches drops the prefix filter.
      If chkAllCabang.Checked = False And chkAllKomputer.Checked = False Then
        .CommandText = "Select SUM([Pokok]), SUM([Bunga]), SUM([Denda]),SUM([Jumlah]) " & _
                       "From PIUTANG_B_Header_Q Where No_Trx LIKE @Prefix " & _
                       "AND Tgl_Bayar Between @Dari AND @Sampai " & _
                       "AND Jurnal_ID<>'Data Lama'"
        ' With branch code "01" and computer ID "02" the pattern is "0102%", matching transaction
        ' numbers that start with those four characters.
        .Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & "%")
      ElseIf chkAllKomputer.Checked = True And chkAllCabang.Checked = False Then
        .CommandText = "Select SUM([Pokok]), SUM([Bunga]), SUM([Denda]),SUM([Jumlah]) " & _
                       "From PIUTANG_B_Header_Q Where No_Trx LIKE @Prefix " & _
                       "AND Tgl_Bayar Between @Dari AND @Sampai " & _
                       "AND Jurnal_ID<>'Data Lama'"
        .Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & "%")
      ElseIf chkAllCabang.Checked = True Then
        .CommandText = "Select SUM([Pokok]), SUM([Bunga]), SUM([Denda]),SUM([Jumlah]) " & _
                       "From PIUTANG_B_Header_Q Where Tgl_Bayar Between @Dari AND @Sampai " & _
                       "AND Jurnal_ID<>'Data Lama'"
      End If
      .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
      .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
    End With
    ' The aggregate query always yields exactly one row, so the loop body runs once.
    Reader = Cmd.ExecuteReader
    Try
      While Reader.Read
        With Me
          ' When no rows match, SUM returns NULL, CDec throws, and the Catch below fills all four
          ' boxes with 0.
          .txtPokok.Text = Format(CDec(Reader.GetValue(0)), "###,##0")
          .txtBunga.Text = Format(CDec(Reader.GetValue(1)), "###,##0")
          .txtDenda.Text = Format(CDec(Reader.GetValue(2)), "###,##0")
          .txtJumlah.Text = Format(CDec(Reader.GetValue(3)), "###,##0")
        End With
      End While
      CONN.Close()
    Catch ex As Exception
      Me.txtPokok.Text = Format(0D, "###,##0")
      Me.txtBunga.Text = Format(0D, "###,##0")
      Me.txtDenda.Text = Format(0D, "###,##0")
      Me.txtJumlah.Text = Format(0D, "###,##0")
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Sets the shared Posted flag for the selected row from Jurnal_Head.Posted, keyed by the journal
  ''' number in grid column 10.
  ''' </summary>
  Public Sub CEK_Posted()
    Posted = False
    ' A journal number of "Auto" skips the lookup and leaves Posted False, so such rows count as
    ' unposted.
    If Me.DG.Item(10, DG.CurrentRow.Index).Value = "Auto" Then Exit Sub
    cmdJurnal_Head = New SqlCommand
    With cmdJurnal_Head
      .Connection = CONN.Open
      .CommandText = "Select (Posted) From Jurnal_Head Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(10, DG.CurrentRow.Index).Value)
      Try
        Reader = cmdJurnal_Head.ExecuteReader
        ' If no Jurnal_Head row matches, Posted stays False; if several match, the last one read
        ' wins.
        While Reader.Read
          Posted = Reader.GetBoolean(0)
        End While
        Reader.Close()
        CONN.Close()
      Catch ex As Exception
        MsgBox("ERROR Read Jurnal_ID " & ex.Message, MsgBoxStyle.Critical)
        CONN.Close()
      End Try
    End With
  End Sub
  ''' <summary>
  ''' Looks for any PIUTANG_B_Header row on the same account (column 1) with an installment number
  ''' above the selected one (column 3); only the latest installment of an account may be deleted.
  ''' </summary>
  Public Sub CEK_Trx()
    Dim Cmd As New SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "SELECT * FROM PIUTANG_B_Header Where No_Rek=@No_Rek AND No_Angsuran>@No_Angsuran"
      .Parameters.AddWithValue("@No_Rek", Me.DG.Item(1, DG.CurrentRow.Index).Value)
      .Parameters.AddWithValue("@No_Angsuran", Me.DG.Item(3, DG.CurrentRow.Index).Value)
    End With
    Try
      Reader = Cmd.ExecuteReader
      If Reader.Read Then
        AngsuranBiger = True
      Else
        AngsuranBiger = False
      End If
      Reader.Close()
      CONN.Close()
    Catch ex As Exception
      ' A failed check is treated as if a later installment exists, which blocks the delete.
      AngsuranBiger = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' First step of the delete chain; it resets HapusGagal, and the caller stops the chain if this
  ''' delete fails, so nothing else is removed.
  ''' </summary>
  Public Sub DELETE_PB_Header()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM PIUTANG_B_Header Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(0, DG.CurrentRow.Index).Value)
    End With
    HapusGagal = False
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Removes the PIUTANG_B_Kurang rows created by the selected transaction (column 0);
  ''' Update_PB_Kurang then works on what remains for the account.
  ''' </summary>
  Public Sub DELETE_PB_Kurang()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM PIUTANG_B_Kurang Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(0, DG.CurrentRow.Index).Value)
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' After DELETE_PB_Kurang, finds the highest remaining PIUTANG_B_Kurang transaction number for
  ''' the account and sets its Lunas flag back to 0. Errors here are swallowed and do not set
  ''' HapusGagal.
  ''' </summary>
  Public Sub Update_PB_Kurang()
    Dim _LastID As String
    ' MAX on a text column compares strings, so the number that sorts last is chosen.
    Dim SQL As New SqlClient.SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Kurang" & _
                                        " WHERE No_Rek=@No_Rek", CONN.Open)
    SQL.Parameters.AddWithValue("@No_Rek", Me.DG.Item(1, DG.CurrentRow.Index).Value)
    Dim _Ex As Object = SQL.ExecuteScalar
    ' ExecuteScalar returns DBNull when the account has no PIUTANG_B_Kurang rows left, giving a
    ' Nothing _LastID.
    If _Ex Is DBNull.Value Then
      _LastID = Nothing
    Else
      _LastID = CStr(_Ex)
    End If
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .Parameters.AddWithValue("@No_Trx", _LastID)
      .Parameters.AddWithValue("@No_Rek", Me.DG.Item(1, DG.CurrentRow.Index).Value)
      .CommandText = "UPDATE PIUTANG_B_Kurang SET Lunas=0 WHERE No_Trx=@No_Trx And No_Rek=@No_Rek"
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Column 13 holds the TBS_Transaksi number.
  ''' </summary>
  Public Sub DELETE_TBS()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM TBS_Transaksi Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(13, DG.CurrentRow.Index).Value)
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Called only for rows whose journal number in column 10 is not "Auto"; the detail rows are
  ''' removed right after by DELETE_Jurnal_Detail.
  ''' </summary>
  Public Sub DELETE_Jurnal_Head()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM Jurnal_Head Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(10, DG.CurrentRow.Index).Value)
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()

    End Try
  End Sub
  Public Sub DELETE_Jurnal_Detail()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM Jurnal_Detail Where No_Trx=@No_Trx"
      .Parameters.AddWithValue("@No_Trx", Me.DG.Item(10, DG.CurrentRow.Index).Value)
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()

    End Try
  End Sub
  ''' <summary>
  ''' Looks up the customer name for the account typed in txtNo_Rek and writes it to txtNama; when
  ''' nothing is found txtNama keeps its previous text.
  ''' </summary>
  Public Sub CEK_Nasabah()
    cmdNasabah = New SqlCommand
    With cmdNasabah
      .Connection = CONN.Open
      .CommandText = "Select (Nama_Nasabah) From Piutang_B_Nasabah_Q Where No_Rek=@No_Rek"
      .Parameters.AddWithValue("@No_Rek", Me.txtNo_Rek.Text)
      Try
        Reader = cmdNasabah.ExecuteReader
        If Reader.Read Then
          Me.txtNama.Text = Reader.GetValue(0)
        Else
          MsgBox("Nasabah tidak ditemukan")
        End If
        CONN.Close()
      Catch ex As Exception
        MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        CONN.Close()
      End Try
    End With
  End Sub
  ''' <summary>
  ''' Extension records are linked by PB_Head to the transaction number in column 0, not by No_Trx.
  ''' </summary>
  Public Sub DELETE_PB_Perpanjang()
    Dim Cmd As New SqlClient.SqlCommand
    With Cmd
      .Connection = CONN.Open
      .CommandText = "DELETE FROM PIUTANG_B_Perpanjang Where PB_Head=@PB_Head"
      .Parameters.AddWithValue("@PB_Head", Me.DG.Item(0, DG.CurrentRow.Index).Value)
    End With
    Try
      Cmd.ExecuteNonQuery()
      CONN.Close()
    Catch ex As Exception
      HapusGagal = True
      MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Defaults both date pickers to today; Bulan and Tahun are shared values set to the current
  ''' month ("MM") and year ("yyyy").
  ''' </summary>
  Private Sub Piutang_B_Angsuran_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    BackColor = My.Settings.FormColour
    Bulan = Format(Date.Today, "MM")
    Tahun = Format(Date.Today, "yyyy")
    dtDari.Text = Date.Today.Date
    dtSampai.Text = Date.Today

    ' The Pusat setting opens the list with all branches and computers selected; otherwise it
    ' starts limited to this branch and computer.
    If My.Settings.Pusat = True Then
      chkAllCabang.Checked = True
      chkAllKomputer.Checked = True
    Else
      chkAllCabang.Checked = False
      chkAllKomputer.Checked = False
    End If
  End Sub
  ''' <summary>
  ''' Opens the entry form in "New" mode; it is only parented to the MDI window when Mode is not
  ''' "Basic".
  ''' </summary>
  Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
    With PB_Angsuran
      .Status = "New"
      If Mode <> "Basic" Then
        .MdiParent = MDI_Parent
      End If
      .Show()
      .Focus()
    End With
  End Sub
  ''' <summary>
  ''' Stores the prefix and query text in shared fields and then runs the four refresh steps in
  ''' order: fill, bind, format, sum. Each step depends on the one before it except SUM_DG, which
  ''' queries on its own.
  ''' </summary>
  Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
    If chkAllCabang.Checked = False And chkAllKomputer.Checked = False Then
      PrefixTrx = My.Settings.KodeCabang & My.Settings.IDKomputer & "%"
      strSQLPB_Head = "Select * From PIUTANG_B_Header_Q Where No_Trx LIKE @Prefix " & _
                      "AND Tgl_Bayar Between @Dari AND @Sampai " & _
                      "AND Jurnal_ID<>'Data Lama' " & _
                      "Order By No_Trx"
    ElseIf chkAllKomputer.Checked = True And chkAllCabang.Checked = False Then
      PrefixTrx = My.Settings.KodeCabang & "%"
      strSQLPB_Head = "Select * From PIUTANG_B_Header_Q Where No_Trx LIKE @Prefix " & _
                      "AND Tgl_Bayar Between @Dari AND @Sampai " & _
                      "AND Jurnal_ID<>'Data Lama' " & _
                      "Order By No_Trx"
    ElseIf chkAllCabang.Checked = True Then
      ' Reset to "%" so a prefix left over from an earlier refresh cannot carry into later use of
      ' PrefixTrx.
      PrefixTrx = "%"
      strSQLPB_Head = "Select * From PIUTANG_B_Header_Q Where Tgl_Bayar Between @Dari AND @Sampai " & _
                      "AND Jurnal_ID<>'Data Lama' " & _
                      "Order By No_Trx"
    End If

    SELECT_PB_Header()
    DG_PB_Head()
    FORMAT_DG()
    SUM_DG()
  End Sub
  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub
  ''' <summary>
  ''' Delete needs a non-empty grid, an unposted journal, the shared Editing permission and no later
  ''' installment on the account, followed by a Yes answer. The chain order is header, TBS record,
  ''' journal head and detail, Kurang rows, Lunas reset, extensions, then a log entry.
  ''' </summary>
  Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
    If DG.RowCount > 0 Then
      If e.KeyCode = Keys.Delete Then
        CEK_Posted()
        If Posted = False Then
          If Editing = True Then
            CEK_Trx()
            If AngsuranBiger = True Then
              MsgBox("Tidak Diizinkan. Terdapat Transaksi Dengan Nomor Angsuran Lebih Besar Pada Nomor Rekening ini", MsgBoxStyle.Critical)
            Else
              Msg = MsgBox("Apakah anda akan menghapus transaksi penerimaan angsuran No." & Me.DG.Item(0, DG.CurrentRow.Index).Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
              ' 6 is the value MsgBox returns for Yes.
              If Msg = 6 Then
                DELETE_PB_Header()
                ' A failed header delete ends here, leaving every related table untouched.
                If HapusGagal = True Then Exit Sub
                DELETE_TBS()
                ' The grid row is read again after the deletes, which works because the grid is
                ' not refreshed until the end of this block.
                If Me.DG.Item(10, DG.CurrentRow.Index).Value <> "Auto" Then
                  DELETE_Jurnal_Head()
                  DELETE_Jurnal_Detail()
                End If
                DELETE_PB_Kurang()
                Update_PB_Kurang()
                DELETE_PB_Perpanjang()
                ' The log entry is written even when a later step set HapusGagal; only the success
                ' message depends on it.
                LOG("Delete", "Penerimaan Kredit", DG.Item("No_Trx", DG.CurrentRow.Index).Value & " Rek:" & DG.Item("No_Rek", DG.CurrentRow.Index).Value, DG.Item("Jumlah", DG.CurrentRow.Index).Value, "Hapus dari dafatar penerimman")
                If HapusGagal = False Then MsgBox("Data Terhapus.", MsgBoxStyle.Information)
                ' Reloads the list and totals so the deleted row disappears.
                btnRefresh.PerformClick()
              End If
            End If
          Else
            MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
          End If
        Else
          MsgBox("Transaksi Sudah Ditutup. Anda tidak dapat melakukan perubahan terhadap transaksi ini", MsgBoxStyle.Information)
        End If
      End If
    End If
  End Sub
  Private Sub txtNoRek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
    If e.KeyCode = Keys.Enter Then
      If My.Settings.AutoNum = True Then
        ' With AutoNum on, the account number is zero-padded to 8 characters, e.g. "123" becomes
        ' "00000123"; text already 8 or more characters long is unchanged.
        Me.txtNo_Rek.Text = Me.txtNo_Rek.Text.PadLeft(8, "0"c)
      End If
      CEK_Nasabah()
    End If
  End Sub
  Private Sub chkAllCabang_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCabang.CheckedChanged
    ' Checking all branches also checks all computers, so the "all branches" filter case never
    ' pairs with a per-computer prefix.
    If chkAllCabang.Checked = True Then chkAllKomputer.Checked = True
  End Sub
  Private Sub mnuInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsert.Click
    btnNew.PerformClick()
  End Sub
  Private Sub mnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRefresh.Click
    btnRefresh.PerformClick()
  End Sub
  ''' <summary>
  ''' Reads one joined row for the selected transaction and sets every receipt parameter on cryRpt,
  ''' which mnuReprint loads beforehand. Row.Item indexes follow the SELECT order: 0 No_Trx, 1
  ''' No_Rek, 2 Nama_Nasabah, 3 Pinjaman, 5 Tgl_Bayar, 6 Tgl_Angsuran, 7 Pokok, 8 Bunga, 9 Denda, 10
  ''' Jumlah, 11 Jurnal_ID, 14 TBS_ID, 15 Sisa.
  ''' </summary>
  Public Sub GET_PARAMETER()
    Try
      Dim cmd As New SqlClient.SqlCommand
      With cmd
        .Connection = CONN.Open
        .CommandType = CommandType.Text
        ' The LEFT OUTER JOIN keeps the payment row even when no customer row matches, in which
        ' case the customer columns come back NULL.
        .CommandText = "SELECT     dbo.PIUTANG_B_Header.No_Trx, dbo.PIUTANG_B_Header.No_Rek, dbo.PIUTANG_B_Nasabah_Q.Nama_Nasabah, " & _
                       "dbo.PIUTANG_B_Nasabah_Q.Pinjaman, dbo.PIUTANG_B_Header.No_Angsuran, dbo.PIUTANG_B_Header.Tgl_Bayar, " & _
                       "dbo.PIUTANG_B_Header.Tgl_Angsuran, dbo.PIUTANG_B_Header.Pokok, dbo.PIUTANG_B_Header.Bunga, " & _
                       "dbo.PIUTANG_B_Header.Denda, dbo.PIUTANG_B_Header.Jumlah, dbo.PIUTANG_B_Header.Jurnal_ID, " & _
                       "dbo.PIUTANG_B_Header.Keterangan, dbo.PIUTANG_B_Header.User_ID, dbo.PIUTANG_B_Header.TBS_ID, " & _
                       "dbo.PIUTANG_B_Nasabah_Q.Sisa FROM         dbo.PIUTANG_B_Header LEFT OUTER JOIN " & _
                       "dbo.PIUTANG_B_Nasabah_Q ON dbo.PIUTANG_B_Header.No_Rek = dbo.PIUTANG_B_Nasabah_Q.No_Rek " & _
                       "WHERE No_Trx=@No_Trx "
        .Parameters.AddWithValue("@No_Trx", DG.Item(0, DG.CurrentRow.Index).Value)
      End With
      Dim da As New SqlClient.SqlDataAdapter(cmd)
      Dim ds As New DataSet
      ds.Clear()
      da.Fill(ds, "MDT_PB_Head")
      Call CONN.Close()
      Dim dt As New DataTable
      dt = ds.Tables("MDT_PB_Head")
      If dt.Rows.Count > 0 Then
        For Each Row As DataRow In dt.Rows
          ' Each parameter follows the same steps: look it up by name, take its current values,
          ' add one discrete value and apply the collection back to the report.
          crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
          crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          ' Naper, Alamat, Telpon and Username are shared values and are not read from the row.
          crParameterDiscreteValue.Value = Naper
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Alamat
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Telpon
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Username
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(1)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(2)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(0)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah_Pinjaman")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(3)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(5)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Angsuran")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(6)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Pokok")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(7)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Bunga")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(8)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Denda")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(9)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(10)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(15)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo_Lalu")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          ' Adds this payment's principal back onto the remaining balance, e.g. Sisa 4,000,000
          ' plus Pokok 500,000 gives 4,500,000.
          crParameterDiscreteValue.Value = Row.Item(15) + Row.Item(7)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Sumber_Dana")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          ' IsNull is tested first so the comparison with "" never sees a DBNull; an empty or
          ' missing TBS_ID prints "Cash", otherwise the savings account number.
          If Row.IsNull(14) OrElse Row.Item(14) = "" Then
            crParameterDiscreteValue.Value = "Cash"
          Else
            crParameterDiscreteValue.Value = "Tabungan No.Rek " & Row.Item(14) & ""
          End If
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Row.Item(11)
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Count_Bunga")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = "Bunga"
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          crParameterFieldLocation = crParameterFieldDefinitions.Item("Count_Denda")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = "Denda"
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

          ' Convert.ToInt64 on a Decimal rounds to the nearest whole number with ties going to
          ' even, so 1500.5 becomes 1500 before Terbilang is applied, and " Rupiah" is appended.
          Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(Row.Item(10)))) + " Rupiah"
          crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
          crParameterValues = crParameterFieldLocation.CurrentValues
          crParameterDiscreteValue = New ParameterDiscreteValue
          crParameterDiscreteValue.Value = Bilangan
          crParameterValues.Add(crParameterDiscreteValue)
          crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
        Next
      End If
    Catch ex As Exception
      MsgBox("ERROR GETING PARAMETER " & ex.Message, MsgBoxStyle.Critical)
      CONN.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Only the right button opens the row menu, shown at the click point relative to the grid.
  ''' </summary>
  Private Sub DG_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DG.MouseDown
    If e.Button = Windows.Forms.MouseButtons.Right Then
      ContextMenu.Show(DG, e.Location)
    End If
  End Sub
  ''' <summary>
  ''' Closing and reloading the .rpt from the Report folder under the startup path gives a fresh
  ''' report before GET_PARAMETER sets values; then CrDBLogin runs and one copy goes straight to the
  ''' printer.
  ''' </summary>
  Private Sub mnuReprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReprint.Click
    cryRpt.Close()
    cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nota_Piutang.rpt")
    GET_PARAMETER()
    Call CrDBLogin()
    CR.ReportSource = cryRpt
    cryRpt.PrintToPrinter(1, False, 1, 0)
  End Sub
  Private Sub btnPrint_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
    ' Any mouse click on the print button opens its menu at the click point relative to the
    ' button.
    ContextPrint.Show(btnPrint, e.Location)
  End Sub
  Private Sub mnuPrintAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintAll.Click
    ' ReportType is a shared value that Reports_General reads to pick the report, so it is set
    ' before the form is shown.
    With Reports_General
      ReportType = "PB Angsuran"
      If Mode <> "Basic" Then
        .MdiParent = MDI_Parent
      End If
      .Show()
      .Focus()
    End With
  End Sub
  Private Sub mnuPrintWilayah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintWilayah.Click
    ' Unlike the other report menus, Wilayah is always parented to the MDI window, regardless of
    ' Mode.
    MsgBox("Silahkan Pilih Wilayah.", MsgBoxStyle.Information)
    With Wilayah
      .Source = "PB Angsuran Per Wilayah"
      .MdiParent = MDI_Parent
      .Show()
      .Focus()
    End With
  End Sub
  Private Sub CetakRekapKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRekapKolektor.Click
    With Reports_General
      ReportType = "PB Angsuran Rekap Kolektor"
      If Mode <> "Basic" Then
        .MdiParent = MDI_Parent
      End If
      .Show()
      .Focus()
    End With
  End Sub
  Private Sub CetakDetailKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetailKolektor.Click
    With Reports_General
      ReportType = "PB Angsuran Detail Kolektor"
      If Mode <> "Basic" Then
        .MdiParent = MDI_Parent
      End If
      .Show()
      .Focus()
    End With
  End Sub
  Private Sub btnImportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportExcel.Click
    ' The Source value "Kredit" tells the import form which kind of data to import; it is always
    ' opened as an MDI child.
    With Import_Data
      .Source = "Kredit"
      .MdiParent = MDI_Parent
      .Show()
      .Focus()
    End With
  End Sub
End Class
