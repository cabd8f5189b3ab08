''' <summary>
''' The loan allocations (table Piutang_B_Alokasi), edited in the grid; Save writes the grid back as the
''' whole list. PB_Nasabah offers them in its cboAlokasi.
''' </summary>
Public Class PB_Alokasi
    Dim dtAlokasi As New DataTable

    Sub SELECT_Alokasi()
        dtAlokasi = New DataTable
        DTCreate("SELECT * FROM Piutang_B_Alokasi ORDER BY Alokasi", dtAlokasi)
        DG.DataSource = dtAlokasi
    End Sub

    Private Sub PB_Alokasi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Alokasi()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Dim CMD As New SqlCommand("DELETE FROM Piutang_B_Alokasi", CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            For Each Row As DataRow In dtAlokasi.Rows
                If Row.RowState = DataRowState.Deleted OrElse Row("Alokasi").ToString = "" Then Continue For
                CMD = New SqlCommand("INSERT INTO Piutang_B_Alokasi (Alokasi) VALUES(@Alokasi)", CONN.Open)
                CMD.Parameters.AddWithValue("@Alokasi", Row("Alokasi").ToString)
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", "Alokasi Kredit", "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            SELECT_Alokasi()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
