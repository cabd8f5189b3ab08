''' <summary>
''' Savings account list (TBS_Nasabah with the customer's name). Opened from a form's search button,
''' Status_Form names that form: a picked account goes into its box, its CEK_ routines run and the
''' list closes. Opened from the menu, it opens TBS_Nasabah for a new or the picked account, and
''' holds chkAktif for the "TBS Daftar Nasabah" reports.
''' </summary>
Public Class TBS_Nasabah_List
    Public Status_Form As String

    ''' <summary>
    ''' The column name comes only from cboCari's own items; the typed text goes in as a parameter.
    ''' </summary>
    Public Sub SELECT_Rekening()
        Dim dt As New DataTable
        Dim Kolom As String = If(cboCari.Items.Contains(cboCari.Text), cboCari.Text, "Nama_Nasabah")
        Dim CMD As New SqlCommand("SELECT T.No_Rek, N.Nama_Nasabah, N.Alamat, T.Jenis, T.Kolektor, T.Aktif " & _
            "FROM TBS_Nasabah T LEFT JOIN TBLNasabah N ON N.No_ID=T.No_ID WHERE " & Kolom & " LIKE @Cari ORDER BY T.No_Rek", CONN.Open)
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
            Case "From Transaksi"
                With TBS_Transaksi
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_TTD()
                    .CEK_Jaminan()
                End With
            Case "From Tf"
                TBS_Transaksi.txtNo_Rek_Tf.Text = No_Rek
                TBS_Transaksi.CEK_Rekening_Tf()
            Case "From Transaksi Kolektif"
                With TBS_Transaksi_Kolektif
                    .txtNo_Rek.Text = No_Rek
                    .Cek_Double_Trx()
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_Jaminan()
                End With
            Case "From Tf Kolektif"
                TBS_Transaksi_Kolektif.txtNo_Rek_Tf.Text = No_Rek
                TBS_Transaksi_Kolektif.CEK_Rekening_Tf()
            Case "From PB"
                PB_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From TBJ"
                TBJ_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From TBB"
                TBB_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From MoPul"
                With MoPul
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_Jaminan()
                End With
            Case "From TBS Transaksi Per Nasabah"
                With TBS_Transaksi_Per_Nasabah
                    .txtNo_Rek.Text = No_Rek
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .CEK_Nasabah()
                End With
            Case Else
                With TBS_Nasabah
                    .Status = "Edit"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                End With
                Exit Sub
        End Select
        Me.Close()
    End Sub

    Private Sub TBS_Nasabah_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
        With TBS_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ReportType = "TBS Daftar Nasabah"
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
