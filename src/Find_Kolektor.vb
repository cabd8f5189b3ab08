''' <summary>
''' Collector lookup over TBS_Kolektor. Status names the caller: a picked collector is written into
''' that form's txtKolektor and its CEK_Kolektor runs; from the report menus ("Daftar Nasabah",
''' "TBB Nasabah") the pick sets Kolektor and ReportType and shows Reports_General.
''' </summary>
Public Class Find_Kolektor
    ''' <summary>
    ''' Set by the caller before Show. TBS_Nasabah sets nothing, and an empty Status returns to it.
    ''' </summary>
    Public Status As String

    Public Sub SELECT_Kolektor()
        Dim dt As New DataTable
        Dim CMD As New SqlCommand("SELECT ID_Kolektor, Nama, Alamat FROM TBS_Kolektor WHERE ID_Kolektor LIKE @Cari OR Nama LIKE @Cari ORDER BY ID_Kolektor", CONN.Open)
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
    ''' Hands the collector of the current row to the form named by Status, then closes.
    ''' </summary>
    Public Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim ID As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("ID_Kolektor").ToString
        Select Case Status
            Case "PB Nasabah"
                With PB_Nasabah
                    .txtKolektor.Text = ID
                    .CEK_Kolektor()
                End With
            Case "Transaksi Kolektif"
                With TBS_Transaksi_Kolektif
                    .txtKolektor.Text = ID
                    .CEK_Kolektor()
                End With
            Case "TBB"
                With TBB_Nasabah
                    .txtKolektor.Text = ID
                    .CEK_Kolektor()
                End With
            Case "Daftar Nasabah", "TBB Nasabah"
                Kolektor = ID
                If Status = "Daftar Nasabah" Then
                    ReportType = "TBS Daftar Nasabah Per Kolektor"
                Else
                    ReportType = "TBB Daftar Nasabah Per Kolektor"
                End If
                With Reports_General
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case Else
                With TBS_Nasabah
                    .txtKolektor.Text = ID
                    .CEK_Kolektor()
                    .CEK_Textbox()
                End With
        End Select
        Me.Close()
    End Sub

    Private Sub Find_Kolektor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Kolektor()
    End Sub

    Private Sub txtCari_TextChanged(sender As Object, e As EventArgs) Handles txtCari.TextChanged
        SELECT_Kolektor()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then DG.Focus()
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
