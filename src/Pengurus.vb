''' <summary>
''' The officers (the one row of TBL_Pengurus) whose names the reports sign with. Simpan stores the
''' row and reloads them through MDI_Parent.GET_Pengurus.
''' </summary>
Public Class Pengurus

    ''' <summary>
    ''' The officers are read from the first row of TBL_Pengurus, and any further rows are ignored.
    ''' If the table is empty, the boxes keep their designer values.
    ''' </summary>
    Private Sub Pengurus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        Dim dt As New DataTable
        DTCreate("SELECT * FROM TBL_Pengurus", dt)
        If dt.Rows.Count = 0 Then Exit Sub
        With dt.Rows(0)
            ' Appending "" turns a DBNull column into an empty string, so the assignment does not
            ' fail on a null field.
            txtLokasi.Text = .Item("Lokasi") & ""
            txtKetua.Text = .Item("Ketua") & ""
            txtSekretaris.Text = .Item("Sekretaris") & ""
            txtBendahara.Text = .Item("Bendahara") & ""
            txtKredit.Text = .Item("Kredit") & ""
            txtSimpanan.Text = .Item("Simpanan") & ""
        End With
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' Saving replaces the whole table. Every row is deleted, and then one row is inserted from
        ' the boxes.
        Dim CMD As New SqlCommand("DELETE FROM TBL_Pengurus", CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            CMD = New SqlCommand("INSERT INTO TBL_Pengurus (Lokasi,Ketua,Sekretaris,Bendahara,Kredit,Simpanan) VALUES(@Lokasi,@Ketua,@Sekretaris,@Bendahara,@Kredit,@Simpanan)", CONN.Open)
            With CMD.Parameters
                .AddWithValue("@Lokasi", txtLokasi.Text)
                .AddWithValue("@Ketua", txtKetua.Text)
                .AddWithValue("@Sekretaris", txtSekretaris.Text)
                .AddWithValue("@Bendahara", txtBendahara.Text)
                .AddWithValue("@Kredit", txtKredit.Text)
                .AddWithValue("@Simpanan", txtSimpanan.Text)
            End With
            CMD.ExecuteNonQuery()
            CONN.Close()
            ' The log entry, the reload and the message run only after both statements succeed.
            LOG("Edit", "Pengurus", "", 0, txtKetua.Text)
            MDI_Parent.GET_Pengurus()
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            ' An error from either statement lands here, and the message is prefixed with this
            ' handler's name from GetCurrentMethod.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
