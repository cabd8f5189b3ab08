''' <summary>
''' Depreciation of the fixed assets. Proses Bulan depreciates every active asset once for the month
''' of dtSampai, straight-line over Umur months (the asset's, else its type's) down to Nilai_Residu,
''' with one journal (debit AkunBiaya, credit AkunPenyusutan of the type). Reports_General reads
''' dtDari and dtSampai for "Penyusutan Aktiva".
''' </summary>
Public Class AktivaPenyusutan_List

    Sub SELECT_Penyusutan()
        ' LEFT JOIN keeps entries of assets no longer in Aktiva_Daftar. Both bounds are inclusive
        ' and compare dates only.
        Dim cmd As New SqlCommand("SELECT P.Tanggal,P.Kode,A.Nama,P.Nominal,P.Jurnal_ID FROM Aktiva_Penyusutan P LEFT JOIN Aktiva_Daftar A ON A.Kode=P.Kode " & _
            "WHERE P.Tanggal BETWEEN @Dari AND @Sampai ORDER BY P.Tanggal,P.Kode", CONN.Open)
        cmd.Parameters.AddWithValue("@Dari", dtDari.Value.Date)
        cmd.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Dim DT As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)
        CONN.Close()
        DG.DataSource = DT
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SELECT_Penyusutan()
    End Sub

    Sub Proses()
        ' Every entry of a run is dated the last day of dtSampai's month.
        Dim Akhir As Date = GetLastDayOfMonth(dtSampai.Value.Date)
        Dim DT As New DataTable
        ' Nilai is cost less residual, with a null residual counted as 0, and Susut is all
        ' depreciation so far. Assets with no life, bought after the month, or already depreciated
        ' in it are left out, so a second run in the same month adds nothing for them.
        Dim cmd As New SqlCommand("SELECT A.Kode,A.Nama,A.Harga_Perolehan-ISNULL(A.Nilai_Residu,0) AS Nilai,ISNULL(A.Umur,J.Umur) AS Umur,J.AkunPenyusutan,J.AkunBiaya," & _
            "(SELECT ISNULL(SUM(Nominal),0) FROM Aktiva_Penyusutan P WHERE P.Kode=A.Kode) AS Susut " & _
            "FROM Aktiva_Daftar A JOIN Aktiva_Jenis J ON J.Jenis=A.Jenis WHERE A.Aktif=1 AND A.Tgl_Perolehan<=@Akhir AND ISNULL(A.Umur,J.Umur)>0 " & _
            "AND A.Kode NOT IN (SELECT Kode FROM Aktiva_Penyusutan WHERE Tanggal BETWEEN @Awal AND @Akhir)", CONN.Open)
        cmd.Parameters.AddWithValue("@Awal", GetFirstDayOfMonth(Akhir))
        cmd.Parameters.AddWithValue("@Akhir", Akhir)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)

        ' The journal number follows the journal entry forms: yyMMdd of today and a counter.
        cmd = New SqlCommand("SELECT MAX(No_Trx) FROM (SELECT No_Trx FROM Jurnal_Head UNION SELECT No_Trx FROM Jurnal_Detail_Temp) AS T WHERE No_Trx LIKE @Prefix", CONN.Open)
        ' Numbers still held in Jurnal_Detail_Temp count too, so the new journal does not take one
        ' of them.
        cmd.Parameters.AddWithValue("@Prefix", Format(Date.Today, "yyMMdd") & "%")
        Dim No_Trx As Object = cmd.ExecuteScalar
        If No_Trx Is Nothing OrElse No_Trx Is DBNull.Value Then
            No_Trx = Format(Date.Today, "yyMMdd") & "1001"
        Else
            ' The text maximum is added to as a number, so one ending in 1007 gives one ending in
            ' 1008. The journal is numbered by today even when it is dated at Akhir.
            No_Trx = No_Trx + 1
        End If

        Dim Total As Decimal = 0
        Dim Idx As Integer = 0
        For Each R As DataRow In DT.Rows
            Dim Sisa As Decimal = CDec(R("Nilai")) - CDec(R("Susut"))
            ' Example: Nilai 1000 over 3 months gives 333.33 a month. After three runs Susut is
            ' 999.99, so the fourth run takes the remaining 0.01, and after that Sisa is 0.
            Dim Nominal As Decimal = Math.Min(Math.Round(CDec(R("Nilai")) / CDec(R("Umur")), 2), Sisa)
            ' Fully depreciated assets get no entry and no journal lines.
            If Nominal <= 0 Then Continue For
            Total += Nominal
            ' With Idx at 0 the first asset's row gets suffix 001 and the second's 003, as each
            ' asset uses two journal lines.
            cmd = New SqlCommand("INSERT INTO Aktiva_Penyusutan (No_Trx,Tanggal,Kode,Nominal,Jurnal_ID,User_ID) VALUES(@No_Trx,@Tanggal,@Kode,@Nominal,@Jurnal_ID,@User_ID)", CONN.Open)
            ' Each row is numbered after the journal, with the number of its first line.
            cmd.Parameters.AddWithValue("@No_Trx", No_Trx & Format(Idx + 1, "000"))
            cmd.Parameters.AddWithValue("@Kode", R("Kode"))
            ' Jurnal_ID holds the bare journal number, which ties the row to Jurnal_Head.
            cmd.Parameters.AddWithValue("@Jurnal_ID", No_Trx & "")
            cmd.Parameters.AddWithValue("@User_ID", User_ID & "")
            cmd.Parameters.AddWithValue("@Tanggal", Akhir)
            cmd.Parameters.AddWithValue("@Nominal", Nominal)
            cmd.ExecuteNonQuery()
            ' The account name comes from Akun_Daftar, so an account code missing there inserts no
            ' line.
            cmd.CommandText = "INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,Posted) " & _
                "SELECT @No_Trx,@Tanggal,@Idx,KodeAkun,NamaAkun,@Debet,@Kredit,@Keterangan,0 FROM Akun_Daftar WHERE KodeAkun=@KodeAkun"
            ' Each asset gives two lines: the odd one debits the expense, the even one credits the
            ' accumulated depreciation.
            For Each Akun As String In New String() {R("AkunBiaya"), R("AkunPenyusutan")}
                ' Idx runs across all assets, so line numbers continue through the one journal and
                ' the odd ones stay debits.
                Idx += 1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@No_Trx", No_Trx)
                cmd.Parameters.AddWithValue("@Tanggal", Akhir)
                cmd.Parameters.AddWithValue("@Idx", Idx)
                cmd.Parameters.AddWithValue("@KodeAkun", Akun)
                cmd.Parameters.AddWithValue("@Debet", IIf(Idx Mod 2 = 1, Nominal, 0))
                cmd.Parameters.AddWithValue("@Kredit", IIf(Idx Mod 2 = 1, 0, Nominal))
                cmd.Parameters.AddWithValue("@Keterangan", "Penyusutan " & R("Nama"))
                cmd.ExecuteNonQuery()
            Next
        Next
        ' The head is written only when some line was, and its amount equals the sum of the debit
        ' lines.
        If Total > 0 Then
            cmd = New SqlCommand("INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,'Auto',@Nominal,0)", CONN.Open)
            cmd.Parameters.AddWithValue("@No_Trx", No_Trx)
            cmd.Parameters.AddWithValue("@Tanggal", Akhir)
            cmd.Parameters.AddWithValue("@Nominal", Total)
            cmd.ExecuteNonQuery()
            ' The log note names the month processed.
            LOG("Proses", "Penyusutan Aktiva", No_Trx & "", Total, Format(Akhir, "MMM yy"))
        End If
        CONN.Close()
        ' The message also appears when nothing was depreciated, with a total of 0.00.
        MsgBox("Penyusutan Bulan " & Format(Akhir, "MM/yyyy") & " Selesai. Total " & Format(Total, "###,##0.00"), MsgBoxStyle.Information)
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Proses Penyusutan Aktiva Bulan " & Format(dtSampai.Value, "MM/yyyy") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            Proses()
            ' The new entries, dated at month end, show only if that date lies within dtDari to
            ' dtSampai.
            SELECT_Penyusutan()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "Penyusutan Aktiva"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub AktivaPenyusutan_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The default range runs from the start of this year to the end of this month.
        dtDari.Value = GetFirstDayOfYear(Date.Today)
        dtSampai.Value = GetLastDayOfMonth(Date.Today)
        SELECT_Penyusutan()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
