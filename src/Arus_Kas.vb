''' <summary>
''' Cash-flow group of each account (Akun_Daftar.A_Kas), which the cash-flow view rpt_A_Kas reads.
''' Only the A_Kas column can be edited; Simpan writes the changed rows.
''' </summary>
Public Class Arus_Kas
    Dim DT As New DataTable

    Sub SELECT_Akun()
        DT = New DataTable
        DTCreate("SELECT KodeAkun,NamaAkun,A_Kas FROM Akun_Daftar ORDER BY KodeAkun", DT)
        DG.DataSource = DT
        DG.Columns(0).ReadOnly = True
        DG.Columns(1).ReadOnly = True
        DG.Columns(1).Width = 300
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The row being edited in the grid is committed to the table first.
        DG.EndEdit()
        Me.BindingContext(DT).EndCurrentEdit()
        Dim cmd As New SqlCommand("UPDATE Akun_Daftar SET A_Kas=@A_Kas WHERE KodeAkun=@KodeAkun", CONN.Open)
        For Each R As DataRow In DT.Rows
            If R.RowState = DataRowState.Modified Then
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@A_Kas", R("A_Kas"))
                cmd.Parameters.AddWithValue("@KodeAkun", R("KodeAkun"))
                cmd.ExecuteNonQuery()
            End If
        Next
        CONN.Close()
        LOG("Edit", "Arus Kas", "", 0, "")
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        SELECT_Akun()
    End Sub

    Private Sub Arus_Kas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Akun()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
