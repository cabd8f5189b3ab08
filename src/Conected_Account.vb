''' <summary>
''' Accounts of the automatic journals: the one Settings row that MDI_Parent.Read_Setting reads,
''' plus the cash account, which Read_Setting takes from My.Settings.DefaultKas. F5 in a box opens
''' Find_Account, which writes the chosen account into the box named by Account_ID (the box's Tag).
''' </summary>
Public Class Conected_Account
    Public Account_ID As String

    ''' <summary>The boxes of Settings columns 1 to 25, in the order Read_Setting reads them.</summary>
    Function Boxes() As TextBox()
        Return New TextBox() {txtPiutang_Bulanan_ID, txtPiutang_Musiman_ID, txtPendapatan_YMH_Diterima_ID, txtPendapatan_Bunga_ID, _
            txtPendapatan_Denda_ID, txtPendapatan_Adm_ID, txtTab_Wajib_ID, txtSimpanan_S, txtByBunga_SS, txtDeposito, _
            txtBy_Bunga_Deposito, txtByStok_ID, txtLabaDitahan_ID, txtSP, txtSW, txtSS, txtTBB, txtBunga_TBB, txtPRK, _
            txtBunga_PRK, txtDenda_PRK, txtBunga_Giro, txtMaterai_ID, txtNotaris_ID, txtAsuransi_ID}
    End Function

    ''' <summary>The boxes of the columns read by name; each box's Tag is its column name.</summary>
    Function Named() As TextBox()
        Return New TextBox() {txtPajak_Bunga, txtPPOB, txtPPPOB, txtBPDBali}
    End Function

    Sub Read_Settings()
        Dim DT As New DataTable
        DTCreate("SELECT * FROM Settings", DT)
        txtKas_ID.Text = My.Settings.DefaultKas
        If DT.Rows.Count = 0 Then Exit Sub
        For i = 0 To 24
            Boxes(i).Text = DT.Rows(0)(i + 1) & ""
        Next
        For Each Box As TextBox In Named()
            Box.Text = DT.Rows(0)(Box.Tag) & ""
        Next
    End Sub

    ''' <summary>
    ''' Columns 1 to 25 are written by position, with the names the table itself reports, so the
    ''' row saved is the row Read_Setting reads.
    ''' </summary>
    Sub Simpan()
        Dim DT As New DataTable
        DTCreate("SELECT * FROM Settings", DT)
        Dim Sets As New List(Of String)
        Dim cmd As New SqlCommand
        For i = 0 To 24
            Sets.Add("[" & DT.Columns(i + 1).ColumnName & "]=@P" & i)
            cmd.Parameters.AddWithValue("@P" & i, Boxes(i).Text)
        Next
        For Each Box As TextBox In Named()
            Sets.Add("[" & Box.Tag & "]=@" & Box.Tag)
            cmd.Parameters.AddWithValue("@" & Box.Tag, Box.Text)
        Next
        cmd.CommandText = "UPDATE Settings SET " & String.Join(",", Sets)
        cmd.Connection = CONN.Open
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        My.Settings.DefaultKas = txtKas_ID.Text
        My.Settings.Save()
        LOG("Edit", "Setup Penjurnalan Otomatis", "", 0, "")
        MDI_Parent.Read_Setting()
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
    End Sub

    Private Sub Conected_Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        Read_Settings()
    End Sub

    Private Sub Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtKas_ID.KeyDown, txtPiutang_Bulanan_ID.KeyDown, txtPiutang_Musiman_ID.KeyDown, txtPendapatan_YMH_Diterima_ID.KeyDown, _
        txtPendapatan_Bunga_ID.KeyDown, txtPendapatan_Denda_ID.KeyDown, txtPendapatan_Adm_ID.KeyDown, txtTab_Wajib_ID.KeyDown, _
        txtSimpanan_S.KeyDown, txtByBunga_SS.KeyDown, txtDeposito.KeyDown, txtBy_Bunga_Deposito.KeyDown, txtByStok_ID.KeyDown, _
        txtLabaDitahan_ID.KeyDown, txtSP.KeyDown, txtSW.KeyDown, txtSS.KeyDown, txtTBB.KeyDown, txtBunga_TBB.KeyDown, txtPRK.KeyDown, _
        txtBunga_PRK.KeyDown, txtDenda_PRK.KeyDown, txtBunga_Giro.KeyDown, txtMaterai_ID.KeyDown, txtNotaris_ID.KeyDown, _
        txtAsuransi_ID.KeyDown, txtPajak_Bunga.KeyDown, txtPPOB.KeyDown, txtPPPOB.KeyDown, txtBPDBali.KeyDown
        If e.KeyCode = Keys.F5 Then
            Account_ID = sender.Tag
            StatusAkun = "Conected Account"
            With Find_Account
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Simpan()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
