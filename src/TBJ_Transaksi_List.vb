''' <summary>
''' List of deposit withdrawals in a period. Baru opens TBJ_Transaksi for a new withdrawal; Ubah or
''' a double-click opens the chosen row in it.
''' </summary>
Public Class TBJ_Transaksi_List
    ''' <summary>
    ''' Holds the rows of the last refresh and is bound to DG; btnEdit reads the chosen row back
    ''' through DataBoundItem.
    ''' </summary>
    Private dtList As DataTable

    Private Sub TBJ_Transaksi_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' The period starts as the first of the current month through today.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The LEFT JOINs keep withdrawals whose account or customer row is missing, and
            ' Nama_Nasabah is then null. TBJ_Nasabah links No_Rek to No_ID, and TBLNasabah holds
            ' the name.
            .CommandText = "SELECT T.No_Trx, T.No_Rek, N.Nama_Nasabah, T.Tgl_Trx, T.Jumlah, T.Penalti, T.Keterangan, T.Jurnal_ID, T.Kas_ID " & _
                           "FROM TBJ_Transaksi T LEFT JOIN TBJ_Nasabah S ON T.No_Rek=S.No_Rek LEFT JOIN TBLNasabah N ON S.No_ID=N.No_ID " & _
                           "WHERE T.Tgl_Trx BETWEEN @Dari AND @Sampai ORDER BY T.No_Trx"
            ' .Date drops the time of day, so both ends are whole dates and BETWEEN includes them.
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
        ' The columns exist only after DataSource is set, so the formatting follows the binding.
        For Each Kolom As String In New String() {"Jumlah", "Penalti"}
            DG.Columns(Kolom).DefaultCellStyle.Format = "###,##0"
            DG.Columns(Kolom).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With TBJ_Transaksi
            .Status = "New"
            ' Outside Basic mode the form opens inside MDI_Parent.
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the chosen withdrawal in TBJ_Transaksi. The deposit's balance before it is its
    ''' remaining balance plus the amount withdrawn here.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' DataBoundItem is a DataRowView over dtList, and its Row gives the account, amounts and
        ' dates used below.
        Dim Row As DataRow = CType(DG.CurrentRow.DataBoundItem, DataRowView).Row
        Dim Sisa As Decimal = 0
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT Sisa FROM TBJ_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
        End With
        Try
            Dim Value As Object = cmd.ExecuteScalar
            ' With no row or a null Sisa, it stays 0 and the earlier balance equals the amount
            ' withdrawn.
            If Value IsNot Nothing AndAlso Not IsDBNull(Value) Then Sisa = Value
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        ' Show comes before the fields are filled, so on first opening its Load event runs before
        ' the row's values are set.
        With TBJ_Transaksi
            .Status = "Edit"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .txtNo_Trx.Text = Row("No_Trx")
            .dtTanggal.Value = Row("Tgl_Trx")
            .txtNo_Rek.Text = Row("No_Rek")
            ' The lookups run once txtNo_Rek holds the row's account.
            .CEK_Rekening()
            .CEK_Nasabah()
            ' For example, Sisa 4,000,000 and Jumlah 1,000,000 give 5,000,000.
            .txtSaldo_Lalu.Text = Format(Sisa + Row("Jumlah"), "###,##0")
            .txtNominal.Text = Format(Row("Jumlah"), "###,##0")
            .txtPenalti.Text = Format(Row("Penalti"), "###,##0")
            ' Appending "" turns a null Keterangan or Jurnal_ID into an empty string.
            .txtKeterangan.Text = Row("Keterangan") & ""
            .txtJurnal_ID.Text = Row("Jurnal_ID") & ""
            .btnSimpan.Enabled = True
            .btnBatal.Enabled = True
        End With
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        ' The header row has RowIndex -1, so double-clicking it opens nothing.
        If e.RowIndex >= 0 Then btnEdit.PerformClick()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
