''' <summary>
''' Saves the comparative figures of one month into R_NRB, R_LRB and R_AKB (the tables the monthly
''' comparisons of Report_Accounting read), the same way as its monthly save: the books are closed
''' up to the month before, the month's journal is staged with Report_Accounting's own routines,
''' and the report views are copied with Bulan = year and month.
''' </summary>
Public Class Proses_Komparatif

    ''' <summary>
    ''' The order of steps matters: close the books, reopen them from the chosen month, stage that
    ''' month's journal, then copy the report views. Each step relies on the state the previous one
    ''' left.
    ''' </summary>
    Sub Proses()
        ' Dari is the first day of the chosen month. Year or month text that is not numeric fails
        ' here, and the error lands in btnProses's Catch.
        Dim Dari As Date = New Date(CInt(cboTahun.Text), CInt(cboBulan.Text), 1)
        With Tutup_Buku
            .Show()
            .dtDari.Value = New Date(2000, 1, 1)
            .dtSampai.Value = GetLastDayOfMonth(Date.Today.Date)
            ' Every period from 1 January 2000 to the end of the current month is closed first.
            .Tutup()
            .Close()
        End With
        With Tutup_Buku_Batal
            .Show()
            .dtDari.Value = Dari
            .dtSampai.Value = Date.Today.Date
            ' The closing is then undone from Dari to today, so the books stay closed only up to
            ' the month before.
            .Batal()
            .Close()
        End With
        With Report_Accounting
            .Show()
            .dtDari.Value = Dari
            ' Report_Accounting is set to the whole month, from Dari to its last day, before its
            ' staging routines run. Each DEL_ clears what the matching COPY_ refills, and SUM_RL
            ' runs after the copies.
            .dtSampai.Value = GetLastDayOfMonth(Dari)
            .DEL_PA()
            .DEL_PI()
            .COPY_PA()
            .COPY_PI()
            .SUM_RL()
        End With
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' Bulan is the year text followed by the month text, for example "05" as the month,
            ' matching the two-digit month set on load.
            .Parameters.AddWithValue("@Bulan", cboTahun.Text & cboBulan.Text)
            ' RL is read while Report_Accounting is still open, before the next line closes it.
            .Parameters.AddWithValue("@RL", Report_Accounting.RL)
            Report_Accounting.Close()
            ' R_NR is emptied and rebuilt on every run, so it always reflects the current account
            ' list.
            .CommandText = "DELETE FROM R_NR"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " & _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_Vertical"
            .ExecuteNonQuery()
            ' An extra SHU line under MODAL SENDIRI (account 2231015000) holds the profit or loss
            ' figure saved below.
            .CommandText = "INSERT INTO R_NR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) VALUES ('2'," & _
                "'PASSIVA','23','MODAL/EQUITY','223101','MODAL SENDIRI','2231015000','SHU')"
            .ExecuteNonQuery()
            ' R_LR is rebuilt in the same way from the profit-and-loss view.
            .CommandText = "DELETE FROM R_LR"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO R_LR (CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun) " & _
                "SELECT CID,CategoryName,GID,GroupName,HID,Header_Name,KodeAkun,NamaAkun FROM rpt_Neraca_LR"
            .ExecuteNonQuery()
            ' This month's earlier rows are deleted first, so a rerun replaces them instead of
            ' adding duplicates.
            For Each Tabel As String In New String() {"R_NRB", "R_LRB", "R_AKB"}
                .CommandText = "DELETE FROM " & Tabel & " WHERE Bulan=@Bulan"
                .ExecuteNonQuery()
            Next
            ' These inserts leave Bulan null. The loop below stamps it.
            .CommandText = "INSERT INTO R_NRB (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_Vertical"
            .ExecuteNonQuery()
            ' The SHU balance is the RL captured above, stored under the same account code as the
            ' extra R_NR line.
            .CommandText = "INSERT INTO R_NRB (KodeAkun,Saldo) VALUES('2231015000',@RL)"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO R_LRB (KodeAkun,Saldo) SELECT KodeAkun,Saldo FROM rpt_Neraca_LR"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO R_AKB (KodeAkun,Saldo,A_Kas,Naik) SELECT KodeAkun,Saldo,A_Kas,Naik FROM rpt_A_Kas"
            .ExecuteNonQuery()
            ' Every row still without a Bulan is stamped with this month. This assumes that only
            ' the rows just inserted have a null Bulan.
            For Each Tabel As String In New String() {"R_NRB", "R_LRB", "R_AKB"}
                .CommandText = "UPDATE " & Tabel & " SET Bulan=@Bulan WHERE Bulan IS NULL"
                .ExecuteNonQuery()
            Next
        End With
        CONN.Close()
    End Sub

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Penutupan Buku Bulan " & cboBulan.Text & "/" & cboTahun.Text & " Akan Dibatalkan, dan Ditutup Sampai Dengan Akhir Bulan Sebelumnya. Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            Try
                Proses()
                LOG("Proses", "Laporan Komparatif", cboTahun.Text & cboBulan.Text, 0, "")
                MsgBox("Sukses", MsgBoxStyle.Information)
            Catch ex As Exception
                ' The error text is prefixed with the method's name. The connection is closed
                ' because Proses can fail while it is open.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End If
    End Sub

    Private Sub Proses_Komparatif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The year list covers the last twenty years through the current one.
        For I = Date.Today.Year - 20 To Date.Today.Year
            cboTahun.Items.Add(I.ToString)
        Next
        cboTahun.Text = Date.Today.Year.ToString
        ' The month is set as two digits so that Bulan keeps a fixed six-character form.
        cboBulan.Text = Format(Date.Today, "MM")
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
