''' <summary>
''' Renews a term-savings account: its term (JW) grows by the months given and its due date (JT)
''' moves on by the same months.
''' </summary>
Public Class TBB_Perpanjang
    Public Sub CEK_Rekening()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The LEFT JOIN still finds an account whose customer has no TBLNasabah row. The name
            ' then comes back null, and appending "" shows it as empty.
            .CommandText = "SELECT N.Nama_Nasabah, T.JW, T.JT FROM TBB_Nasabah T LEFT JOIN TBLNasabah N ON T.No_ID=N.No_ID WHERE T.No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader("Nama_Nasabah") & ""
                txtJW.Text = Reader("JW") & ""
                dtJT.Value = Reader("JT")
                ' Clearing the months to add fires txtTambah_TextChanged, and dtJT_Baru is then
                ' set to the current due date. So the new due date starts equal to the old one.
                txtTambah.Text = ""
                dtJT_Baru.Value = dtJT.Value
                ' Saving becomes possible only after a successful lookup, and CLEAR_Text disables
                ' it again.
                btnSimpan.Enabled = True
                txtTambah.Select()
            Else
                MsgBox("Nasabah tidak ditemukan.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub CLEAR_Text()
        txtNo_Rek.Text = ""
        txtNama.Text = ""
        txtJW.Text = ""
        txtTambah.Text = ""
        dtJT.Value = Date.Today
        dtJT_Baru.Value = Date.Today
        btnSimpan.Enabled = False
        txtNo_Rek.Select()
    End Sub

    Private Sub TBB_Perpanjang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        CLEAR_Text()
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
            CEK_Rekening()
        End If
    End Sub

    Private Sub txtTambah_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTambah.TextChanged
        ' Val gives 0 for empty or non-numeric input, which leaves the new date at the old due
        ' date. For example, 10 Jun plus 6 gives 10 Dec, and 31 Jan plus 1 gives the last day of
        ' February.
        dtJT_Baru.Value = DateAdd(DateInterval.Month, Val(txtTambah.Text), dtJT.Value)
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Msg = MsgBox("Perpanjang Tabungan Berjangka " & txtNo_Rek.Text & " Sampai " & Format(dtJT_Baru.Value, "dd-MM-yyyy") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg <> MsgBoxResult.Yes Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "UPDATE TBB_Nasabah SET JW=@JW, JT=@JT WHERE No_Rek=@No_Rek"
            ' The term grows by the months added, so 12 plus 6 gives 18. JT becomes the date shown
            ' in dtJT_Baru.
            .Parameters.AddWithValue("@JW", CInt(Val(txtJW.Text) + Val(txtTambah.Text)))
            .Parameters.AddWithValue("@JT", dtJT_Baru.Value.Date)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            ' The added premiums start at the old due date, following on from the opening
            ' schedule, which ends the month before it. For example, with JT 10 Jun and 6 months
            ' added they fall on 10 Jun through 10 Nov.
            TBB_Nasabah.JADWAL_AutoDebet(txtNo_Rek.Text, dtJT.Value.Date, CInt(Val(txtTambah.Text)))
            LOG("Edit", "Perpanjangan Tabungan Berjangka", txtNo_Rek.Text, 0, txtTambah.Text & " Bulan")
            MsgBox("Perpanjangan Tabungan Berjangka Tersimpan.", MsgBoxStyle.Information)
            ' Clearing disables Simpan, so the same renewal needs a new lookup before it can be
            ' saved again.
            CLEAR_Text()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
