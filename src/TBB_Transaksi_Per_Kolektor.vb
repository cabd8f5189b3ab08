''' <summary>
''' Report screen for the term-savings transactions of one collector's customers. Reports_General
''' reads dtDari, dtSampai and txtKolektor from this form for "TBB Transaksi Per Kolektor".
''' </summary>
Public Class TBB_Transaksi_Per_Kolektor
    ''' <summary>Shows the name of the collector in txtKolektor.</summary>
    Public Sub CEK_Kolektor()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From TBS_Kolektor Where ID_Kolektor=@Kolektor"
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNamaKolektor.Text = Reader("Nama") & ""
            Else
                txtNamaKolektor.Text = ""
                MsgBox("Kolektor Tidak Ditemukan", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub TBB_Transaksi_Per_Kolektor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub txtKolektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Kolektor()
            dtDari.Select()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "TBB Transaksi Per Kolektor"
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
