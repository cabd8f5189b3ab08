''' <summary>
''' The launcher of "Basic" mode. Each button clicks the MDI_Parent menu item it stands for, so it
''' opens the same screen and obeys the same access rights; Menu Lengkap switches back to MDI_Parent,
''' which stays alive hidden behind this window.
''' </summary>
Public Class Menu_Utama

    Private Function Menu_Item(ByVal Tombol As Object) As ToolStripMenuItem
        With MDI_Parent
            If Tombol Is btnNasabah Then Return .mnuNasabah
            If Tombol Is btnKredit Then Return .mnuKreditBulanan
            If Tombol Is btnAngsuran Then Return .mnuPB_Transaksi
            If Tombol Is btnTabungan Then Return .mnuTBS
            If Tombol Is btnTransaksiTabungan Then Return .mnuTBS_Transaksi
            If Tombol Is btnDeposito Then Return .mnuDeposito
            If Tombol Is btnKasMasuk Then Return .mnuBKM
            Return .mnuBKK
        End With
    End Function

    Private Sub Tombol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNasabah.Click, btnKredit.Click, btnAngsuran.Click, btnTabungan.Click, btnTransaksiTabungan.Click, btnDeposito.Click, btnKasMasuk.Click, btnKasKeluar.Click
        Menu_Item(sender).PerformClick()
    End Sub

    Private Sub btnMDI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMDI.Click
        MDI_Parent.Show()
        Me.Hide()
    End Sub

    Private Sub btnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing the launcher closes the hidden main window, whose FormClosing asks for the backup and
    ''' ends the program; when that is cancelled, the launcher stays open.
    ''' </summary>
    Private Sub Menu_Utama_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Visible AndAlso e.CloseReason = CloseReason.UserClosing Then
            MDI_Parent.Close()
            e.Cancel = True
        End If
    End Sub

End Class
