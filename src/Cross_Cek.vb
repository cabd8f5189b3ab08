''' <summary>
''' Cross-checks the transactions of the period against the journal: for savings (TBS), term
''' savings (TBB) and overdraft (KRK), credits less debits of the transactions and of the journal
''' lines on the account Settings maps to them. Balance carry-forward rows (Kode_Trx 1002) are left
''' out, since they are no movement.
''' </summary>
Public Class Cross_Cek
    Dim DT As New DataTable

    Function Total(ByVal SQL As String, ByVal Akun As String) As Decimal
        Dim cmd As New SqlCommand(SQL, CONN.Open)
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        cmd.Parameters.AddWithValue("@KodeAkun", Akun & "")
        Dim Hasil As Object = cmd.ExecuteScalar
        CONN.Close()
        If Hasil Is Nothing OrElse Hasil Is DBNull.Value Then Return 0
        Return CDec(Hasil)
    End Function

    Sub Cek(ByVal Transaksi As String, ByVal Tabel As String, ByVal Akun As String)
        Dim Trx As Decimal = Total("SELECT SUM(Kredit)-SUM(Debet) FROM " & Tabel & " WHERE Kode_Trx<>'1002' AND Tgl_Trx BETWEEN @Dari AND @Sampai", Akun)
        Dim Jurnal As Decimal = Total("SELECT SUM(Kredit)-SUM(Debet) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Tanggal BETWEEN @Dari AND @Sampai", Akun)
        DT.Rows.Add(Transaksi, Akun, Trx, Jurnal, Trx - Jurnal)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        DT = New DataTable
        DT.Columns.Add("Transaksi")
        DT.Columns.Add("KodeAkun")
        DT.Columns.Add("Total_Transaksi", GetType(Decimal))
        DT.Columns.Add("Total_Jurnal", GetType(Decimal))
        DT.Columns.Add("Selisih", GetType(Decimal))
        Cek("Tabungan (TBS)", "TBS_Transaksi", MDI_Parent.Simpanan_Sukarela)
        Cek("Tabungan Berjangka (TBB)", "TBB_Transaksi", MDI_Parent.TBB)
        Cek("Rekening Koran (KRK)", "KRK_Transaksi", MDI_Parent.KRK)
        DG.DataSource = DT
    End Sub

    Private Sub Cross_Cek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = GetLastDayOfMonth(Date.Today)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
