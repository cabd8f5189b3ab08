''' <summary>
''' The loan groups (table Piutang_B_Kelompok), edited in the grid; Save writes the grid back as the
''' whole list. PB_Nasabah offers them in its cboKelompok.
''' </summary>
Public Class PB_Kelompok
    Dim dtKelompok As New DataTable

    Sub SELECT_Kelompok()
        dtKelompok = New DataTable
        DTCreate("SELECT * FROM Piutang_B_Kelompok ORDER BY Kelompok", dtKelompok)
        DG.DataSource = dtKelompok
    End Sub

    Private Sub PB_Kelompok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Kelompok()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Dim CMD As New SqlCommand("DELETE FROM Piutang_B_Kelompok", CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            For Each Row As DataRow In dtKelompok.Rows
                If Row.RowState = DataRowState.Deleted OrElse Row("Kelompok").ToString = "" Then Continue For
                CMD = New SqlCommand("INSERT INTO Piutang_B_Kelompok (Kelompok) VALUES(@Kelompok)", CONN.Open)
                CMD.Parameters.AddWithValue("@Kelompok", Row("Kelompok").ToString)
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", "Kelompok Kredit", "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            SELECT_Kelompok()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
