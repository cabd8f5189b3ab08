''' <summary>
''' The SMS templates (table SMS_Format), one per key that MDI_Parent.Read_F_SMS reads. Simpan
''' stores them and reloads them through Read_F_SMS.
''' </summary>
Public Class F_SMS
    ''' <summary>
    ''' Backs the grid: the rows read from SMS_Format plus a blank row for each key in Keys that the
    ''' table lacks.
    ''' </summary>
    Dim dtFormat As DataTable
    ''' <summary>
    ''' Each of these keys gets a grid row even when SMS_Format has no row for it yet, so the next
    ''' Simpan creates that row.
    ''' </summary>
    Dim Keys() As String = {"TBS_Trx", "TBB_Trx", "PB_Trx", "KRK_Trx", "TBS_Blast", "PB_Blast"}

    Private Sub F_SMS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtFormat = New DataTable
        DTCreate("SELECT Transaksi, Format FROM SMS_Format", dtFormat)
        For Each Key As String In Keys
            ' The filter text is built from the fixed keys above, which hold no quotes. For
            ' example, a table holding only TBS_Trx and PB_Trx gets four blank rows, giving six in
            ' all.
            If dtFormat.Select("Transaksi='" & Key & "'").Length = 0 Then dtFormat.Rows.Add(Key, "")
        Next
        DG.DataSource = dtFormat
        DG.Columns("Transaksi").ReadOnly = True
        DG.Columns("Format").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Both calls push the cell still being typed into dtFormat; without them the last edit
        ' would not be saved.
        DG.EndEdit()
        Me.BindingContext(dtFormat).EndCurrentEdit()
        Try
            For Each Row As DataRow In dtFormat.Rows
                ' Delete-then-insert per row writes each key whether or not it already existed.
                ' Every CONN.Open in the loop returns the same open connection.
                Dim CMD As New SqlCommand("DELETE FROM SMS_Format WHERE Transaksi=@Transaksi", CONN.Open)
                CMD.Parameters.AddWithValue("@Transaksi", Row("Transaksi"))
                CMD.ExecuteNonQuery()
                CMD = New SqlCommand("INSERT INTO SMS_Format (Transaksi,Format) VALUES(@Transaksi,@Format)", CONN.Open)
                CMD.Parameters.AddWithValue("@Transaksi", Row("Transaksi"))
                CMD.Parameters.AddWithValue("@Format", Row("Format") & "")
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", "Format SMS", "", 0, "")
            MDI_Parent.Read_F_SMS()
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            ' No transaction wraps the loop, so rows written before the failing one stay written.
            CONN.Close()
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
