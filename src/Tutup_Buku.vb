''' <summary>
''' Closing the books, the counterpart of Tutup_Buku_Batal: the journals of the period are marked
''' Posted, their lines are copied to Jurnal_Closed, and the closed opening balances
''' (Akun_Awal_Closed) are rebuilt with Tutup_Buku_Batal's own routines.
''' </summary>
Public Class Tutup_Buku

    Sub Tutup()
        PB.Value = 0
        Me.Cursor = Cursors.WaitCursor
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' Only lines not closed yet are copied, so closing a period twice adds no duplicates.
            .CommandText = "INSERT INTO Jurnal_Closed (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan) " & _
                "SELECT No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan FROM Jurnal_Detail WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
            .ExecuteNonQuery()
            PB.Value += 20
            .CommandText = "UPDATE Jurnal_Detail SET Posted=1 WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
            .ExecuteNonQuery()
            PB.Value += 20
            .CommandText = "UPDATE Jurnal_Head SET Posted=1 WHERE Posted=0 AND Tanggal BETWEEN @Dari AND @Sampai"
            .ExecuteNonQuery()
            PB.Value += 20
        End With
        CONN.Close()
        With Tutup_Buku_Batal
            .DELETE_Akun_Awal_Closed()
            .COPY_NR()
            .COPY_LR()
            .SELECT_SHU_Awal()
            .SUM_SHU()
            .UPDATE_SHU()
        End With
        PB.Value = 100
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Tutup_Buku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfYear(Date.Today)
        dtSampai.Value = GetLastDayOfMonth(Date.Today)
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Apakah anda yakin akan menutup buku pada periode tersebut.?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            Tutup()
            LOG("Tutup Buku", "Jurnal", Format(dtDari.Value, "dd/MM/yyyy") & "-" & Format(dtSampai.Value, "dd/MM/yyyy"), 0, "")
            MsgBox("Proses Tutup Buku Selesai", MsgBoxStyle.Information)
        End If
    End Sub
End Class
