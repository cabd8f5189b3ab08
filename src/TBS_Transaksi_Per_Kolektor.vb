''' <summary>
''' Report screen for savings transactions per collector. Source picks the report: the
''' collective counter ("Transaksi Tabungan Kolektif") prints the rows the collector entered, the
''' menu ("Transaksi Tabungan Per Kolektor") the rows of the collector's customers. Reports_General
''' reads dtDari, dtSampai and txtKolektor from this form.
''' </summary>
Public Class TBS_Transaksi_Per_Kolektor
    Public Source As String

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

    Private Sub TBS_Transaksi_Per_Kolektor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = Date.Today
        dtSampai.Value = Date.Today
    End Sub

    Private Sub txtKolektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Kolektor()
            dtDari.Select()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Source = "Transaksi Tabungan Kolektif" Then
            ReportType = "TBS Transaksi Kolektif"
        Else
            ReportType = "TBS Transaksi Per Kolektor"
        End If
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
