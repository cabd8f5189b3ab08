''' <summary>
''' Monthly member-share processing: stores each member's SP, SW and SS balance at the end of the
''' chosen month in Saham_Bulanan, once per month. The "Bulan Saham" report (Saham_Bulanan form)
''' reads these rows.
''' </summary>
Public Class Saham_Proses
    Private Sub Saham_Proses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' Both boxes default to today's month and year. btnProses turns them back into integers
        ' with CInt, so text that is not a whole number throws there before any query runs.
        txtBulan.Text = Date.Today.Month
        txtTahun.Text = Date.Today.Year
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Dim Bulan As Integer = CInt(txtBulan.Text)
        Dim Tahun As Integer = CInt(txtTahun.Text)
        ' Any existing row for the chosen year and month blocks a second run, so the table never
        ' gets two sets of balances for one period.
        Dim cmdCek As New SqlCommand("SELECT COUNT(NoAnggota) FROM Saham_Bulanan WHERE Tahun=@Tahun AND Bulan=@Bulan", CONN.Open)
        cmdCek.Parameters.AddWithValue("@Tahun", Tahun)
        cmdCek.Parameters.AddWithValue("@Bulan", Bulan)
        If CInt(cmdCek.ExecuteScalar) > 0 Then
            CONN.Close()
            MsgBox("Bulan Saham " & Bulan & "/" & Tahun & " Sudah Diproses.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        CONN.Close()
        Msg = MsgBox("Proses Bulan Saham Anggota " & Bulan & "/" & Tahun & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg <> MsgBoxResult.Yes Then Exit Sub

        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' Every transaction dated up to @Akhir is summed, so SP, SW and SS are running
            ' balances rather than that month's movements. The LEFT JOIN with COALESCE gives a
            ' member with no transactions a row of zeros, and member number 0 is left out.
            .CommandText = "INSERT INTO Saham_Bulanan (NoAnggota,Tahun,Bulan,SP,SW,SS) " & _
                           "SELECT A.NoAnggota, @Tahun, @Bulan, COALESCE(SUM(S.SP),0), COALESCE(SUM(S.SW),0), COALESCE(SUM(S.SS),0) " & _
                           "FROM Anggota_Daftar A LEFT JOIN Anggota_Simpanan S ON S.NoAnggota=A.NoAnggota AND S.TglTrx<=@Akhir " & _
                           "WHERE A.NoAnggota<>0 GROUP BY A.NoAnggota"
            .Parameters.AddWithValue("@Tahun", Tahun)
            .Parameters.AddWithValue("@Bulan", Bulan)
            ' New Date throws when Bulan is outside 1 to 12.
            .Parameters.AddWithValue("@Akhir", GetLastDayOfMonth(New Date(Tahun, Bulan, 1)))
        End With
        Try
            ' The GROUP BY inserts one row per member, so Jumlah is the member count written to
            ' the log.
            Dim Jumlah As Integer = cmd.ExecuteNonQuery()
            LOG("Insert", "Bulan Saham", Bulan & "/" & Tahun, 0, Jumlah & " Anggota")
            MsgBox("Proses Bulan Saham " & Bulan & "/" & Tahun & " Sukses.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
