''' <summary>
''' Daily journal posting: after a confirmation the journals of the chosen day are marked Posted
''' through Tutup_Buku, which also rebuilds the closed opening balances.
''' </summary>
Public Class Proses_Jurnal

    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Msg = MsgBox("Proses Jurnal Tanggal " & Format(dtTanggal.Value, "dd/MM/yyyy") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            PB.Value = 0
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
