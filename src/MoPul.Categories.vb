' Fills the cboTipe combo with product categories and writes a purchase back to the TBS_Transaksi
' table. Each category button clears the shared cboTypeSource dictionary and refills it with
' code-to-name pairs. The pairs are either fixed or read through DTCreate from
' MopulPricelistPostpaid. The button then rebinds the combo so that its selected value is a code
' and its text is a name. UPDATE_Transaksi reads the form's text boxes and the combo's current
' text, so the chosen category shapes the stored description.
Imports System.Data.SqlClient
Partial Public Class MoPul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every category handler: keys are product codes and values are display names. Each
    ''' handler clears it before refilling, and Dictionary.Add throws on a repeated key, so
    ''' duplicate Code values from a query would stop the fill.
    ''' </summary>
    Private cboTypeSource As New Dictionary(Of String, String)
    ''' <summary>
    ''' Overwrites every column of the TBS_Transaksi row whose No_Trx equals txtNo_Trx, using that
    ''' value as both the new number and the match key. If no row matches, ExecuteNonQuery affects
    ''' zero rows and no error is raised.
    ''' </summary>
    Sub UPDATE_Transaksi()
        Dim CmdInsertLog As New SqlCommand()
        Try
            With CmdInsertLog
                .Connection = CONN.Open
                .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
                ' Date.Today already has a zero time part, so the stored date carries midnight.
                .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
                ' Fixed transaction code. The purchase price goes to Debet and Kredit is 0, so the
                ' row records a debit only.
                .Parameters.AddWithValue("@Kode_Trx", "5001")
                ' Convert.ToDecimal throws on empty or non-numeric text. That happens inside
                ' the Try, so the error message below covers it.
                .Parameters.AddWithValue("@Debet", Convert.ToDecimal(txtHarga.Text))
                .Parameters.AddWithValue("@Kredit", 0)
                .Parameters.AddWithValue("@Saldo", Convert.ToDecimal(txtSaldo.Text))
                ' With "PLN Prepaid" chosen, the description becomes "E-Comerce PLN Prepaid"; the
                ' trailing empty string adds nothing.
                .Parameters.AddWithValue("@Keterangan", "E-Comerce " & cboTipe.Text & "")
                .Parameters.AddWithValue("@Jurnal_ID", "Auto")
                .Parameters.AddWithValue("@User_ID", User_ID)
                .CommandText = "UPDATE TBS_Transaksi SET No_Trx=@No_Trx,No_Rek=@No_Rek,Tgl_Trx=@Tgl_Trx,Kode_Trx=@Kode_trx,Debet=@Debet,Kredit=@Kredit,Saldo=@Saldo,Keterangan=@Keterangan,Jurnal_ID=@Jurnal_ID,User_ID=@User_ID WHERE No_Trx=@No_Trx"
            End With
            CmdInsertLog.ExecuteNonQuery()
            ' Reached only after the update succeeds; on any exception Posted keeps its earlier
            ' value.
            Posted = False
        Catch ex As Exception
            MsgBox("ERROR Update Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub btnListTransaksi_Click(sender As Object, e As EventArgs) Handles btnListTransaksi.Click
        With MoPul_ListTransaksi
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Both buttons load the same three fixed entries, and no database query is made here.
    ''' </summary>
    Private Sub btnPulsaData_Click(sender As Object, e As EventArgs) Handles btnPulsaData.Click, btnPrabayar.Click
        cboTypeSource.Clear()
        cboTypeSource.Add("PulsaData", "Pulsa/Data")
        cboTypeSource.Add("PLN", "PLN Prepaid")
        cboTypeSource.Add("E-Toll", "Mandiri E-Toll")
        With cboTipe
            ' Setting DataSource to Nothing first drops the old binding, so the combo rebuilds its
            ' items from the refilled dictionary. A BindingSource over the dictionary lists
            ' KeyValuePair items, hence Value for the shown name and Key for the selected value.
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            ' SelectedIndex = 0 throws ArgumentOutOfRangeException when the dictionary is empty.
            ' The other category lists check for items first, since their query can return no rows.
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Lists postpaid billers of type "pascabayar" sorted by name; an empty result leaves the combo
    ''' with no selection instead of throwing.
    ''' </summary>
    Private Sub btnPascaBayar_Click(sender As Object, e As EventArgs) Handles btnPascaBayar.Click
        cboTypeSource.Clear()
        Dim dt As New DataTable
        DTCreate("SELECT Code,Nama FROM MopulPricelistPostpaid WHERE Type='pascabayar' Order By Nama ASC", dt)
        For Each dr As DataRow In dt.Rows
            ' Both fields are Objects converted to String on Add, so a DBNull in either column
            ' would make the conversion throw.
            cboTypeSource.Add(dr("Code"), dr("Nama"))
        Next
        With cboTipe
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub btnInternetTV_Click(sender As Object, e As EventArgs) Handles btnInternetTV.Click
        cboTypeSource.Clear()
        Dim dt As New DataTable
        ' Merges two types into one list, ordered by name across both.
        DTCreate("SELECT Code,Nama FROM MopulPricelistPostpaid WHERE Type='internet' OR Type='tv' Order By Nama ASC", dt)
        For Each dr As DataRow In dt.Rows
            cboTypeSource.Add(dr("Code"), dr("Nama"))
        Next
        With cboTipe
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub btnFinance_Click(sender As Object, e As EventArgs) Handles btnFinance.Click
        cboTypeSource.Clear()
        Dim dt As New DataTable
        ' Same fill pattern as the postpaid list, filtered to type "finance".
        DTCreate("SELECT Code,Nama FROM MopulPricelistPostpaid WHERE Type='finance' Order By Nama ASC", dt)
        For Each dr As DataRow In dt.Rows
            cboTypeSource.Add(dr("Code"), dr("Nama"))
        Next
        With cboTipe
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub btnPDAM_Click(sender As Object, e As EventArgs) Handles btnPDAM.Click
        cboTypeSource.Clear()
        Dim dt As New DataTable
        ' Filtered to type "pdam"; the guard below still applies when no rows come back.
        DTCreate("SELECT Code,Nama FROM MopulPricelistPostpaid WHERE Type='pdam' Order By Nama ASC", dt)
        For Each dr As DataRow In dt.Rows
            cboTypeSource.Add(dr("Code"), dr("Nama"))
        Next
        With cboTipe
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub btnPBB_Click(sender As Object, e As EventArgs) Handles btnPBB.Click
        cboTypeSource.Clear()
        Dim dt As New DataTable
        ' Filtered to type "pbb"; each click re-queries, so price list changes show on the next
        ' click.
        DTCreate("SELECT Code,Nama FROM MopulPricelistPostpaid WHERE Type='pbb' Order By Nama ASC", dt)
        For Each dr As DataRow In dt.Rows
            cboTypeSource.Add(dr("Code"), dr("Nama"))
        Next
        With cboTipe
            .DataSource = Nothing
            .DataSource = New BindingSource(cboTypeSource, Nothing)
            .DisplayMember = "Value"
            .ValueMember = "Key"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub
End Class
