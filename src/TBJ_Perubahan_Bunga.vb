''' <summary>
''' Changes the interest rate of one time deposit.
''' </summary>
Public Class TBJ_Perubahan_Bunga
    ''' <summary>
    ''' Looks the account up in TBJ_Nasabah_Q. On a match it shows the name and current rate, copies
    ''' that rate into txtBungaBaru as the starting value and enables btnSimpan. Otherwise only a
    ''' warning appears and btnSimpan keeps its state. It uses the shared Reader and CONN.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBJ_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader("Nama_Nasabah") & ""
                ' For example, 7.5 shows as "7.5" and 12 as "12", and btnSimpan's question and the
                ' log both use this text.
                txtBunga.Text = Format(Reader("Suku_Bunga"), "###,##0.##")
                txtBungaBaru.Text = txtBunga.Text
                btnSimpan.Enabled = True
                txtBungaBaru.Select()
            Else
                MsgBox("Nasabah tidak ditemukan.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Runs after the Try whether the lookup succeeded or threw.
        CONN.Close()
    End Sub

    Private Sub CLEAR_Text()
        txtNo_Rek.Text = ""
        txtNama.Text = ""
        txtBunga.Text = ""
        txtBungaBaru.Text = ""
        ' Saving stays off until CEK_Rekening finds an account.
        btnSimpan.Enabled = False
        txtNo_Rek.Select()
    End Sub

    Private Sub TBJ_Perubahan_Bunga_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        Msg = MsgBox("Ubah Suku Bunga Deposito " & txtNo_Rek.Text & " Dari " & txtBunga.Text & "% Menjadi " & txtBungaBaru.Text & "%?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        ' Any answer but Yes leaves the rate unchanged.
        If Msg <> MsgBoxResult.Yes Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' The rate is written to TBJ_Nasabah, while CEK_Rekening reads TBJ_Nasabah_Q.
            .CommandText = "UPDATE TBJ_Nasabah SET Suku_Bunga=@Suku_Bunga WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBungaBaru.Text))
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            cmd.ExecuteNonQuery()
            ' Logged only after the update runs without error, with the old and new text, e.g.
            ' "7.5 -> 6".
            LOG("Edit", "Perubahan Bunga Deposito", txtNo_Rek.Text, 0, txtBunga.Text & " -> " & txtBungaBaru.Text)
            MsgBox("Suku Bunga Deposito Tersimpan.", MsgBoxStyle.Information)
            ' Clearing disables btnSimpan again, so the next change needs a fresh lookup.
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
