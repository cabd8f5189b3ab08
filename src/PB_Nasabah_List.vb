''' <summary>
''' Loan account list (PIUTANG_B_Nasabah with the customer's name). Opened from a form's search
''' button, Status_Form names that form: a picked loan goes into its txtNo_Rek, its CEK_ routines run
''' and the list closes. Opened from the menu, it opens PB_Nasabah for a new or the picked loan, and
''' holds chkLunas and cboAnggota for the "PB Daftar ..." reports.
''' </summary>
Public Class PB_Nasabah_List
    Public Status_Form As String

    ''' <summary>
    ''' The column name comes only from cboCari's own items; the typed text goes in as a parameter.
    ''' </summary>
    Public Sub SELECT_Rekening()
        Dim dt As New DataTable
        Dim Kolom As String = If(cboCari.Items.Contains(cboCari.Text), cboCari.Text, "Nama_Nasabah")
        Dim CMD As New SqlCommand("SELECT P.No_Rek, N.Nama_Nasabah, N.Alamat, P.Pinjaman, P.Realisasi, P.JW " & _
            "FROM PIUTANG_B_Nasabah P LEFT JOIN TBLNasabah N ON N.No_ID=P.No_ID WHERE " & Kolom & " LIKE @Cari ORDER BY P.No_Rek", CONN.Open)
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
    ''' Runs the same routines as Enter in the caller's box, in the same order.
    ''' </summary>
    Public Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        Select Case Status_Form
            Case "Penyesuaian"
                With PB_Penyesuaian
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Nasabah()
                    If .txtNama.Text <> "" Then
                        .SELECT_Piutang_B_Head()
                        .DG_Piutang_B_Head()
                        .FORMAT_DG()
                    End If
                End With
            Case "From Peringatan"
                PB_Peringatan.txtNo_Rek.Text = No_Rek
                PB_Peringatan.CEK_Nasabah()
                PB_Peringatan.CEK_Kurang()
            Case "From Perpanjang"
                PB_Perpanjang.txtNo_Rek.Text = No_Rek
                PB_Perpanjang.CEK_Rekening()
                PB_Perpanjang.CEK_Nasabah()
            Case "From Topup"
                PB_Topup.txtNo_Rek.Text = No_Rek
                PB_Topup.CEK_Rekening()
                PB_Topup.CEK_Nasabah()
            Case "From Angsuran"
                PB_Angsuran.txtNo_Rek.Text = No_Rek
                PB_Angsuran.CEK_Rekening()
            Case "From Transaksi TB"
                TB_Transaksi_Penarikan.txtNo_Rek.Text = No_Rek
                TB_Transaksi_Penarikan.CEK_Rekening()
                TB_Transaksi_Penarikan.CEK_Nasabah()
            Case Else
                With PB_Nasabah
                    .Status = "Edit"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                End With
                Exit Sub
        End Select
        Me.Close()
    End Sub

    Private Sub PB_Nasabah_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        If cboCari.Text = "" Then cboCari.Text = "Nama_Nasabah"
        SELECT_Rekening()
        txtCari.Select()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        SELECT_Rekening()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            SELECT_Rekening()
            DG.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        With PB_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ReportType = "PB Daftar Nasabah"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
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
