''' <summary>
''' List of savings transactions in a period, optionally of one account. Status_Transaksi narrows
''' it to interest postings ("Bunga") or closures ("Penutupan"). New entries open TBS_Transaksi or
''' TBS_Transaksi_Kolektif; Ubah or a double-click opens the chosen row in TBS_Transaksi. The list
''' also holds dtDari, dtSampai and txtNo_Rek that Reports_General reads while its report prints.
''' Query, refresh and print are Tabungan_Transaksi_List's.
''' </summary>
Public Class TBS_Transaksi_List
    Inherits Tabungan_Transaksi_List

    Public Sub New()
        MyBase.New("TBS", ", T.Kas_ID", "TBS Transaksi", "TBS Bunga")
        InitializeComponent()
    End Sub

    Protected Overrides Function Saring_Status() As String
        If Status_Transaksi = "Bunga" Then
            Return " AND (T.Kode_Trx='4001' OR T.Kode_Trx='4002' OR T.Kode_Trx='4003')"
        ElseIf Status_Transaksi = "Penutupan" Then
            Return " AND T.Kode_Trx='2002'"
        End If
        Return ""
    End Function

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
            If .Status = "New" Then .DELETE_Transaksi()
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
End Class
