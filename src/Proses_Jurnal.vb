''' <summary>
''' Daily journal posting: after a confirmation the rows the teller screens saved that day with
''' Jurnal_ID "Auto" get their journals, then the journals of the chosen day are marked Posted
''' through Tutup_Buku, which also rebuilds the closed opening balances.
''' </summary>
Public Class Proses_Jurnal

    ''' <summary>
    ''' Each call names a table, its key, its date column and what its SELECT gives after the key:
    ''' the description, then the journal lines as account, debit, credit. The accounts are the
    ''' row's cash account (Kas_ID) and the mapping Read_Setting fills. Carry-forward rows (1002)
    ''' move no money; the savings interest, tax and fee rows (4001-4003) are left to the journal
    ''' routines of TBS_Bunga_Auto.
    ''' </summary>
    Sub Jurnal_Auto()
        Auto("TBS_Transaksi", "No_Trx", "Tgl_Trx", "Keterangan, Kas_ID, Kredit, Debet, @Simpanan_Sukarela, Debet, Kredit", "Jurnal_ID='Auto' AND Kode_Trx NOT IN ('1002','4001','4002','4003')")
        Auto("TBB_Transaksi", "No_Trx", "Tgl_Trx", "Keterangan, CASE Kode_Trx WHEN '4001' THEN @Bunga_TBB ELSE Kas_ID END, Kredit, Debet, @TBB, Debet, Kredit", "Jurnal_ID='Auto' AND Kode_Trx<>'1002'")
        Auto("KRK_Transaksi", "No_Trx", "Tgl_Trx", "Keterangan, @KRK, Debet, Kredit, " & _
             "CASE Kode_Trx WHEN '4001' THEN @Bunga_KRK WHEN '4003' THEN @Pendapatan_Adm WHEN '5001' THEN @Bunga_Giro ELSE Kas_ID END, Kredit, Debet", "Jurnal_ID='Auto' AND Kode_Trx<>'1002'")
        Auto("KRK_Nasabah", "No_Rek", "Tgl_Buka", "'Pembukaan Rekening Koran ' + No_Rek, Kas_ID, Adm+Materai+Notaris+Asuransi, 0, " & _
             "@Pendapatan_Adm, 0, Adm, @Materai, 0, Materai, @Notaris, 0, Notaris, @Asuransi, 0, Asuransi")
        Auto("PIUTANG_B_Nasabah", "No_Rek", "Realisasi", "'Realisasi Kredit ' + No_Rek, @Piutang_Bulanan, Pinjaman, 0, Kas_ID, 0, Pinjaman-Adm-Materai-Notaris-Asuransi-Tab_Wajib, " & _
             "@Pendapatan_Adm, 0, Adm, @Materai, 0, Materai, @Notaris, 0, Notaris, @Asuransi, 0, Asuransi, @Tab_Wajib, 0, Tab_Wajib")
        Auto("PIUTANG_B_Header", "No_Trx", "Tgl_Bayar", "Keterangan + ' ' + No_Rek, Kas_ID, Pokok+Bunga+Denda, 0, @Piutang_Bulanan, 0, Pokok, @Pendapatan_Bunga, 0, Bunga, @Pendapatan_Denda, 0, Denda")
        Auto("TBJ_Nasabah", "No_Rek", "Tgl_Simpan", "'Deposito ' + No_Rek, Kas_ID, Simpanan, 0, @Deposito, 0, Simpanan")
        Auto("TBJ_Transaksi", "No_Trx", "Tgl_Trx", "Keterangan, @Deposito, Jumlah, 0, Kas_ID, 0, Jumlah-Penalti, @Pendapatan_Denda, 0, Penalti")
        Auto("TBJ_Bunga_Auto", "No_Trx", "Tgl_Trx", "'Bunga Deposito ' + No_Rek, @By_Bunga_deposito, Bunga, 0, @Pajak_Bunga, 0, Pajak, @Kas, 0, Bunga-Pajak")
        ' Member savings hold their cash account in Jurnal_ID until they are journaled.
        Auto("Anggota_Simpanan", "NoTrx", "TglTrx", "'Simpanan Anggota ' + CAST(NoAnggota AS nvarchar(12)), Jurnal_ID, SP+SW+SS, 0, " & _
             "@SimpananPokok, 0, SP, @SimpananWajib, 0, SW, @SimpananSukarela, 0, SS", "Jurnal_ID IN (SELECT KodeAkun FROM Akun_Daftar)")
        ' A loan extension or top-up moves its money through its PIUTANG_B_Header row.
        Dim cmd As New SqlCommand("UPDATE PIUTANG_B_Perpanjang SET Jurnal_ID=(SELECT Jurnal_ID FROM PIUTANG_B_Header WHERE No_Trx=PB_Head) WHERE Jurnal_ID='Auto' AND Tgl_Trx=@Tanggal", CONN.Open)
        cmd.Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
        cmd.ExecuteNonQuery()
        CONN.Close()
    End Sub

    ''' <summary>
    ''' One journal per row of the day that Syarat finds not yet journaled (by default Jurnal_ID
    ''' "Auto"): lines that net to nothing are left out, the others keep the side they net to, and
    ''' the row takes the journal number as Jurnal_ID.
    ''' </summary>
    Sub Auto(ByVal Tabel As String, ByVal Kunci As String, ByVal Tanggal As String, ByVal Baris As String, Optional ByVal Syarat As String = "Jurnal_ID='Auto'")
        Dim cmd As New SqlCommand("SELECT " & Kunci & ", " & Baris & " FROM " & Tabel & " WHERE " & Tanggal & "=@Tanggal AND " & Syarat, CONN.Open)
        With MDI_Parent
            cmd.Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            cmd.Parameters.AddWithValue("@Kas", .Kas)
            cmd.Parameters.AddWithValue("@Simpanan_Sukarela", .Simpanan_Sukarela)
            cmd.Parameters.AddWithValue("@TBB", .TBB)
            cmd.Parameters.AddWithValue("@Bunga_TBB", .Bunga_TBB)
            cmd.Parameters.AddWithValue("@KRK", .KRK)
            cmd.Parameters.AddWithValue("@Bunga_KRK", .Bunga_KRK)
            cmd.Parameters.AddWithValue("@Bunga_Giro", .Bunga_Giro)
            cmd.Parameters.AddWithValue("@Piutang_Bulanan", .Piutang_Bulanan)
            cmd.Parameters.AddWithValue("@Pendapatan_Bunga", .Pendapatan_Bunga)
            cmd.Parameters.AddWithValue("@Pendapatan_Denda", .Pendapatan_Denda)
            cmd.Parameters.AddWithValue("@Pendapatan_Adm", .Pendapatan_Adm)
            cmd.Parameters.AddWithValue("@Materai", .Materai)
            cmd.Parameters.AddWithValue("@Notaris", .Notaris)
            cmd.Parameters.AddWithValue("@Asuransi", .Asuransi)
            cmd.Parameters.AddWithValue("@Tab_Wajib", .Tab_Wajib)
            cmd.Parameters.AddWithValue("@Deposito", .Deposito)
            cmd.Parameters.AddWithValue("@By_Bunga_deposito", .By_Bunga_deposito)
            cmd.Parameters.AddWithValue("@Pajak_Bunga", .Pajak_Bunga)
            cmd.Parameters.AddWithValue("@SimpananPokok", .SimpananPokok)
            cmd.Parameters.AddWithValue("@SimpananWajib", .SimpananWajib)
            cmd.Parameters.AddWithValue("@SimpananSukarela", .SimpananSukarela)
        End With
        Dim DT As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)
        For Each Row As DataRow In DT.Rows
            Dim No_Trx As Long = GET_No()
            Dim Idx As Integer = 0
            Dim Nominal As Decimal = 0
            For i As Integer = 2 To DT.Columns.Count - 1 Step 3
                Dim Jumlah As Decimal = CDec(Row(i + 1)) - CDec(Row(i + 2))
                If Jumlah = 0 Then Continue For
                Idx += 1
                Nominal += Math.Max(Jumlah, 0)
                cmd = New SqlCommand("INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,Posted) " & _
                    "VALUES(@No_Trx,@Tanggal,@Idx,@KodeAkun,(SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun=@KodeAkun),@Debet,@Kredit,@Keterangan,0)", CONN.Open)
                cmd.Parameters.AddWithValue("@No_Trx", No_Trx)
                cmd.Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
                cmd.Parameters.AddWithValue("@Idx", Idx)
                cmd.Parameters.AddWithValue("@KodeAkun", Row(i))
                cmd.Parameters.AddWithValue("@Debet", Math.Max(Jumlah, 0))
                cmd.Parameters.AddWithValue("@Kredit", Math.Max(-Jumlah, 0))
                cmd.Parameters.AddWithValue("@Keterangan", Row(1))
                cmd.ExecuteNonQuery()
            Next
            If Idx = 0 Then Continue For
            cmd = New SqlCommand("INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,'Auto',@Nominal,0)", CONN.Open)
            cmd.Parameters.AddWithValue("@No_Trx", No_Trx)
            cmd.Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            cmd.Parameters.AddWithValue("@Nominal", Nominal)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & Tabel & " SET Jurnal_ID=@No_Trx WHERE " & Kunci & "=@Kunci"
            cmd.Parameters.AddWithValue("@Kunci", Row(0))
            cmd.ExecuteNonQuery()
        Next
        CONN.Close()
    End Sub

    ''' <summary>Next journal number as the journal entry forms take it: yyMMdd of today and a counter from 1001.</summary>
    Function GET_No() As Long
        Dim cmd As New SqlCommand("SELECT MAX(No_Trx) FROM (SELECT No_Trx FROM Jurnal_Head UNION SELECT No_Trx FROM Jurnal_Detail_Temp) AS T WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", Format(Date.Today, "yyMMdd") & "%")
        Dim MaxID As Object = cmd.ExecuteScalar
        If MaxID Is Nothing OrElse MaxID Is DBNull.Value Then Return CLng(Format(Date.Today, "yyMMdd") & "1001")
        Return MaxID + 1
    End Function

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Proses Jurnal Tanggal " & Format(dtTanggal.Value, "dd/MM/yyyy") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            PB.Value = 0
            Jurnal_Auto()
            With Tutup_Buku
                .Show()
                .dtDari.Value = dtTanggal.Value.Date
                .dtSampai.Value = dtTanggal.Value.Date
                .Tutup()
                .Close()
            End With
            PB.Value = 100
            LOG("Proses", "Jurnal Harian", Format(dtTanggal.Value, "dd/MM/yyyy"), 0, "")
            MsgBox("Proses Jurnal Selesai", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Proses_Jurnal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtTanggal.Value = Date.Today
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
