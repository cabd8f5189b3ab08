''' <summary>
''' The loan sectors (table Piutang_B_Sektor), edited in the grid; Save writes the grid back as the
''' whole list. PB_Nasabah and KRK_Nasabah offer them in their cboSektor.
''' </summary>
Public Class PB_Sektor
    Dim dtSektor As New DataTable

    Sub SELECT_Sektor()
        dtSektor = New DataTable
        DTCreate("SELECT * FROM Piutang_B_Sektor ORDER BY Sektor", dtSektor)
        DG.DataSource = dtSektor
    End Sub

    Private Sub PB_Sektor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Sektor()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Dim CMD As New SqlCommand("DELETE FROM Piutang_B_Sektor", CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            For Each Row As DataRow In dtSektor.Rows
                If Row.RowState = DataRowState.Deleted OrElse Row("Sektor").ToString = "" Then Continue For
                CMD = New SqlCommand("INSERT INTO Piutang_B_Sektor (Sektor) VALUES(@Sektor)", CONN.Open)
                CMD.Parameters.AddWithValue("@Sektor", Row("Sektor").ToString)
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", "Sektor Kredit", "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            SELECT_Sektor()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
