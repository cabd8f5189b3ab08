''' <summary>
''' List of savings transactions in a period, optionally of one account. Status_Transaksi narrows
''' it to interest postings ("Bunga") or closures ("Penutupan"). New entries open TBS_Transaksi or
''' TBS_Transaksi_Kolektif; Ubah or a double-click opens the chosen row in TBS_Transaksi. The list
''' also holds dtDari, dtSampai and txtNo_Rek that Reports_General reads while its report prints.
''' </summary>
Public Class TBS_Transaksi_List
    Public Status_Transaksi As String
    Private dtList As DataTable

    Private Sub TBS_Transaksi_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT T.No_Trx, T.No_Rek, N.Nama_Nasabah, T.Tgl_Trx, T.Kode_Trx, J.Jenis, T.Debet, T.Kredit, T.Saldo, T.Keterangan, T.Jurnal_ID, T.User_ID, T.Kas_ID " & _
                           "FROM TBS_Transaksi T LEFT JOIN TBS_Nasabah S ON T.No_Rek=S.No_Rek LEFT JOIN TBLNasabah N ON S.No_ID=N.No_ID LEFT JOIN TBS_Jenis_Trx J ON T.Kode_Trx=J.Kode " & _
                           "WHERE T.Tgl_Trx BETWEEN @Dari AND @Sampai AND T.Jurnal_ID<>'00'"
            If txtNo_Rek.Text <> "" Then
                .CommandText &= " AND T.No_Rek=@No_Rek"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            End If
            If Status_Transaksi = "Bunga" Then
                .CommandText &= " AND (T.Kode_Trx='4001' OR T.Kode_Trx='4002' OR T.Kode_Trx='4003')"
            ElseIf Status_Transaksi = "Penutupan" Then
                .CommandText &= " AND T.Kode_Trx='2002'"
            End If
            .CommandText &= " ORDER BY T.No_Trx"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        dtList = New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dtList)
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        DG.DataSource = dtList
        For Each Kolom As String In New String() {"Debet", "Kredit", "Saldo"}
            DG.Columns(Kolom).DefaultCellStyle.Format = "###,##0"
            DG.Columns(Kolom).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With TBS_Transaksi
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnKolektif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKolektif.Click
        With TBS_Transaksi_Kolektif
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the chosen row in TBS_Transaksi for editing. Only the teller's own kinds (deposit,
    ''' withdrawal, administration) are edited there; interest, closure, transfer, auto-debit and
    ''' balance rows are not.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim Row As DataRow = CType(DG.CurrentRow.DataBoundItem, DataRowView).Row
        Dim Kode As String = Row("Kode_Trx") & ""
        If Kode <> "1001" And Kode <> "2001" And Kode <> "4002" Then
            MsgBox("Transaksi " & Row("Jenis") & " tidak dapat diubah di sini.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim Nominal As Decimal = Row("Debet") + Row("Kredit")
        With TBS_Transaksi
            .Status = "Edit"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .txtNo_Trx.Text = Row("No_Trx")
            .dtTanggal.Value = Row("Tgl_Trx")
            .txtNo_Rek.Text = Row("No_Rek")
            .CEK_Rekening()
            .CEK_Nasabah()
            .SELECT_Jenis()
            .cboJenis.DataSource = dsJenis.Tables("MDT_Jenis")
            .cboJenis.DisplayMember = "Jenis"
            .cboJenis.ValueMember = "Kode"
            .cboJenis.SelectedValue = Kode
            ' The balance before the row: a debit was taken from it, a credit added to it.
            .txtSaldo_Lalu.Text = Format(Row("Saldo") + Row("Debet") - Row("Kredit"), "###,##0")
            .txtNominal.Text = Format(Nominal, "###,##0")
            .txtKeterangan.Text = Row("Keterangan") & ""
            .txtJurnal_ID.Text = Row("Jurnal_ID") & ""
            If Not IsDBNull(Row("Kas_ID")) Then .cboAkun.SelectedValue = Row("Kas_ID")
            .btnSimpan.Text = "Update"
            .btnSimpan.Enabled = True
            .btnBatal.Enabled = True
        End With
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If e.RowIndex >= 0 Then btnEdit.PerformClick()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Status_Transaksi = "Bunga" Then
            ReportType = "TBS Bunga"
        Else
            ReportType = "TBS Transaksi"
        End If
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
