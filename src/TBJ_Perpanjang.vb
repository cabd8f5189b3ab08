''' <summary>
''' Renews a time deposit: the new term starts on the old due date (JT) and runs for the months
''' given, at the rate given.
''' </summary>
Public Class TBJ_Perpanjang
    Public Sub CEK_Rekening()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The view supplies the customer's name and the current term and rate. These are shown
            ' as defaults for the new term and can be changed before saving.
            .CommandText = "SELECT * FROM TBJ_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader("Nama_Nasabah") & ""
                dtTglSimpan.Value = Reader("Tgl_Simpan")
                dtJT.Value = Reader("JT")
                txtJW.Text = Reader("JW") & ""
                txtBunga.Text = Format(Reader("Suku_Bunga"), "###,##0.##")
                ' Save is enabled only after a lookup that found the deposit. A failed lookup only
                ' warns and leaves the form as it was.
                btnSimpan.Enabled = True
                txtJW.Select()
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
        txtBunga.Text = ""
        dtTglSimpan.Value = Date.Today
        dtJT.Value = Date.Today
        btnSimpan.Enabled = False
        txtNo_Rek.Select()
    End Sub

    Private Sub TBJ_Perpanjang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        CLEAR_Text()
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With AutoNum on, "123" becomes "00000123" before the lookup.
            If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
            CEK_Rekening()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The confirmation names the old due date as the start of the new term.
        Msg = MsgBox("Perpanjang Deposito " & txtNo_Rek.Text & " Mulai " & Format(dtJT.Value, "dd-MM-yyyy") & " Selama " & txtJW.Text & " Bulan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg <> MsgBoxResult.Yes Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The old due date becomes the new deposit date, and the term and rate are replaced,
            ' not added to. For example, a deposit due 1 Jul renewed for 6 months gets Tgl_Simpan
            ' 1 Jul and JW 6, unlike TBB_Perpanjang, which adds the months.
            .CommandText = "UPDATE TBJ_Nasabah SET Tgl_Simpan=@Tgl_Simpan, JW=@JW, Suku_Bunga=@Suku_Bunga WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@Tgl_Simpan", dtJT.Value.Date)
            .Parameters.AddWithValue("@JW", CInt(txtJW.Text))
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            LOG("Edit", "Perpanjangan Deposito", txtNo_Rek.Text, 0, txtJW.Text & " Bulan")
            MsgBox("Perpanjangan Deposito Tersimpan.", MsgBoxStyle.Information)
            ' Clearing disables Simpan until the next successful lookup.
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
