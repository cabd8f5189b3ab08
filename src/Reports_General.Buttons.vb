Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class Reports_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints one copy, not collated, starting at page 1, straight to the printer without showing a
    ''' dialog.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub


    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim psi As New System.Diagnostics.ProcessStartInfo(Replace(cryRpt.FileName, "rassdk://", ""))
        ' With UseShellExecute, the file opens in whatever program Windows associates with .rpt
        ' files.
        psi.UseShellExecute = True
        psi.WindowStyle = ProcessWindowStyle.Normal
        Dim opentrace As New System.Diagnostics.Process
        opentrace.StartInfo = psi
        opentrace.Start()
    End Sub


End Class
