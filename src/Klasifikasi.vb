''' <summary>
''' The loan quality classes (table Klasifikasi, keyed by Klasifikasi_ID), edited in the grid; Save
''' writes the grid back as the whole table. Klasifikasi_Special offers them by Klasifikasi.
''' </summary>
Public Class Klasifikasi
    Dim dtKlasifikasi As New DataTable

    Sub SELECT_Klasifikasi()
        dtKlasifikasi = New DataTable
        DTCreate("SELECT * FROM Klasifikasi ORDER BY Klasifikasi_ID", dtKlasifikasi)
        DG.DataSource = dtKlasifikasi
    End Sub

    Private Sub Klasifikasi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Klasifikasi()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        ' Every column of the table is written back, so the INSERT names them as the grid holds them.
        Dim Kolom As New List(Of String)
        Dim Nilai As New List(Of String)
        For Each Col As DataColumn In dtKlasifikasi.Columns
            Kolom.Add("[" & Col.ColumnName & "]")
            Nilai.Add("@P" & Col.Ordinal)
        Next
        Dim CMD As New SqlCommand("DELETE FROM Klasifikasi", CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            For Each Row As DataRow In dtKlasifikasi.Rows
                If Row.RowState = DataRowState.Deleted OrElse IsDBNull(Row("Klasifikasi_ID")) Then Continue For
                CMD = New SqlCommand("INSERT INTO Klasifikasi (" & String.Join(",", Kolom) & ") VALUES(" & String.Join(",", Nilai) & ")", CONN.Open)
                For Each Col As DataColumn In dtKlasifikasi.Columns
                    CMD.Parameters.AddWithValue("@P" & Col.Ordinal, Row(Col))
                Next
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", "Klasifikasi Kredit", "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            SELECT_Klasifikasi()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
