''' <summary>
''' Broadcast to the savings customers (active accounts, template TBS_Blast) or to the loan
''' customers (loans not yet repaid, template PB_Blast): Kirim puts one message per account whose
''' customer has a phone number into the SMS outbox.
''' </summary>
Public Class SMS_Blast
    ''' <summary>
    ''' Holds the rows loaded by the last refresh. Kirim sends to these rows rather than running a
    ''' new query, so the recipients are the ones loaded at the last refresh.
    ''' </summary>
    Dim dtTujuan As DataTable

    Private Sub SMS_Blast_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        cboJenis.Items.Clear()
        cboJenis.Items.Add("Tabungan")
        cboJenis.Items.Add("Kredit")
        ' Setting the index raises SelectedIndexChanged, which runs the first refresh, so the list
        ' and template are loaded when the form opens.
        cboJenis.SelectedIndex = 0
    End Sub

    Private Sub cboJenis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
        btnRefresh_Click(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        dtTujuan = New DataTable
        If cboJenis.Text = "Kredit" Then
            ' Each refresh replaces any edits in txtPesan with the stored template. Appending ""
            ' turns a Nothing template into an empty string.
            txtPesan.Text = F_PB_Blast & ""
            ' The balance is the loan amount minus the summed principal payments, and COALESCE
            ' makes a loan with no payment rows count in full. For example, a loan of 5,000,000
            ' with payments of 1,000,000 and 1,500,000 leaves 2,500,000 and is kept. A fully
            ' repaid loan leaves 0 and is dropped by HAVING.
            DTCreate("SELECT P.No_Rek, C.Nama_Nasabah, C.Telephone, C.TelegramID, P.Pinjaman - COALESCE(SUM(H.Pokok), 0) AS Saldo " &
                     "FROM PIUTANG_B_Nasabah P INNER JOIN TBLNasabah C ON C.No_ID = P.No_ID LEFT JOIN PIUTANG_B_Header H ON H.No_Rek = P.No_Rek " &
                     "WHERE C.Telephone <> '' GROUP BY P.No_Rek, C.Nama_Nasabah, C.Telephone, C.TelegramID, P.Pinjaman " &
                     "HAVING P.Pinjaman - COALESCE(SUM(H.Pokok), 0) > 0 ORDER BY P.No_Rek", dtTujuan)
        Else
            txtPesan.Text = F_TBS_Blast & ""
            DTCreate("SELECT No_Rek, Nama_Nasabah, Telephone, TelegramID, Saldo FROM TBS_Nasabah_Q WHERE Aktif = 1 AND Telephone <> '' ORDER BY No_Rek", dtTujuan)
        End If
        DG.DataSource = dtTujuan
        lblJumlah.Text = dtTujuan.Rows.Count & " Nasabah"
    End Sub

    Private Sub btnKirim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKirim.Click
        If dtTujuan Is Nothing OrElse dtTujuan.Rows.Count = 0 Then Exit Sub
        If MsgBox("Kirim SMS ke " & dtTujuan.Rows.Count & " nasabah?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        For Each Row As DataRow In dtTujuan.Rows
            cmdNUM = Row("Telephone") & ""
            ' The template is filled per row: each # becomes a carriage return, and the
            ' placeholders take that row's values. Saldo is grouped with no decimals, so 2500000
            ' becomes 2,500,000.
            cmdSMS = txtPesan.Text.Replace("#", vbCr)
            cmdSMS = cmdSMS.Replace("(Now)", Now & "")
            cmdSMS = cmdSMS.Replace("(NoRek)", Row("No_Rek") & "")
            cmdSMS = cmdSMS.Replace("(Nama)", Row("Nama_Nasabah") & "")
            cmdSMS = cmdSMS.Replace("(Saldo)", Format(CDec(Row("Saldo")), "###,##0") & "")
            ' Appending "" turns a null TelegramID into an empty string.
            SMS(cmdNUM, cmdSMS, Row("TelegramID") & "")
        Next
        ' One log entry covers the whole batch and records the row count.
        LOG("Insert", "SMS Blast", cboJenis.Text, dtTujuan.Rows.Count, "")
        MsgBox(dtTujuan.Rows.Count & " SMS Masuk Antrian.", MsgBoxStyle.Information)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
