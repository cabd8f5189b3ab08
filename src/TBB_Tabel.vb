''' <summary>
''' Report screen for the term-savings calculation table of one product. Reports_General reads
''' cboJenis from this form for "TBB Tabel".
''' </summary>
Public Class TBB_Tabel
    Private Sub TBB_Tabel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        Dim dt As New DataTable
        Try
            ' On failure the table stays empty and the shared connection is closed. The combo is
            ' still bound below, so the form opens with no products.
            DTCreate("SELECT Jenis FROM TBB_Jenis ORDER BY Jenis", dt)
        Catch ex As Exception
            MsgBox("Error Getting TBB_Jenis " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        With cboJenis
            .DataSource = dt
            .DisplayMember = "Jenis"
            .ValueMember = "Jenis"
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' ReportType is set before Reports_General is shown. With Mode "Basic" the report window
        ' opens without an MDI parent.
        ReportType = "TBB Tabel"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
