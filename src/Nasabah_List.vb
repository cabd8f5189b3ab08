''' <summary>
''' Customer list over TBLNasabah. Opened from an account form's search button, Status_Form names
''' that form ("KRK", "Piutang"/"PB", "TBJ", "TBS", "TBB", "Adm"): a picked customer goes into its
''' txtNo_ID, its CEK_Nasabah runs and the list closes. Opened from the menu, it opens Nasabah for a
''' new or the picked customer.
''' </summary>
Public Class Nasabah_List
    Public Status_Form As String

    ''' <summary>
    ''' Fills the grid with the customers whose cboCari column holds txtCari. The column name comes
    ''' only from cboCari's own items; the typed text goes in as a parameter.
    ''' </summary>
    Public Sub SELECT_Nasabah()
        Dim dt As New DataTable
        Dim Kolom As String = If(cboCari.Items.Contains(cboCari.Text), cboCari.Text, "Nama_Nasabah")
        Dim CMD As New SqlCommand("SELECT No_ID, Nama_Nasabah, Alamat, Kota, Telephone, No_Anggota FROM TBLNasabah " & _
            "WHERE " & Kolom & " LIKE @Cari ORDER BY Nama_Nasabah", CONN.Open)
        CMD.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            DG.DataSource = dt
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Hands the current row's No_ID to the form named by Status_Form and closes; without a caller
    ''' it opens the customer for editing.
    ''' </summary>
    Public Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_ID As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_ID").ToString
        Select Case Status_Form
            Case "KRK"
                KRK_Nasabah.txtNo_ID.Text = No_ID
                KRK_Nasabah.CEK_Nasabah()
            Case "Piutang", "PB"
                PB_Nasabah.txtNo_ID.Text = No_ID
                PB_Nasabah.CEK_Nasabah()
            Case "TBJ"
                TBJ_Nasabah.txtNo_ID.Text = No_ID
                TBJ_Nasabah.CEK_Nasabah()
            Case "TBS"
                TBS_Nasabah.txtNo_ID.Text = No_ID
                TBS_Nasabah.CEK_Nasabah()
            Case "TBB"
                TBB_Nasabah.txtNo_ID.Text = No_ID
                TBB_Nasabah.CEK_Nasabah()
            Case "Adm"
                Administrasi_Kredit.txtNo_ID.Text = No_ID
                Administrasi_Kredit.CEK_Nasabah()
            Case Else
                With Nasabah
                    .Status = "Edit"
                    .Status_Form = ""
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .txtNo_ID.Text = No_ID
                    .CEK_Nasabah()
                End With
                Exit Sub
        End Select
        Me.Close()
    End Sub

    Private Sub Nasabah_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        If cboCari.Text = "" Then cboCari.Text = "Nama_Nasabah"
        SELECT_Nasabah()
        txtCari.Select()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        SELECT_Nasabah()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            SELECT_Nasabah()
            DG.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' The new customer comes back to this list (Nasabah refreshes it with his name), from
        ' where it is picked like any other.
        With Nasabah
            .Status = "New"
            .Status_Form = ""
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DG_DoubleClick(sender As Object, e As EventArgs) Handles DG.DoubleClick
        DG_CLICK()
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            DG_CLICK()
        End If
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
