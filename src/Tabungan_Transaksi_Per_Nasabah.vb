''' <summary>
''' Report screen for the statement of one account of table Tabel. Reports_General reads txtNo_Rek,
''' dtDari and dtSampai from the form for its report (Laporan). Shared by TBS_Transaksi_Per_Nasabah
''' and TBB_Transaksi_Per_Nasabah.
''' </summary>
Public MustInherit Class Tabungan_Transaksi_Per_Nasabah
    ''' <summary>The product's account table, "TBS_Nasabah" or "TBB_Nasabah".</summary>
    ReadOnly Tabel As String
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "TBS Transaksi Per Nasabah".</summary>
    ReadOnly Laporan As String

    Protected Sub New(ByVal Tabel As String, ByVal Laporan As String)
        InitializeComponent()
        Me.Tabel = Tabel
        Me.Laporan = Laporan
    End Sub

    ''' <summary>Shows the customer name of the account in txtNo_Rek.</summary>
    Public Sub CEK_Nasabah()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT N.Nama_Nasabah FROM " & Tabel & " T INNER JOIN TBLNasabah N ON T.No_ID=N.No_ID WHERE T.No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader("Nama_Nasabah") & ""
            Else
                txtNama.Text = ""
                MsgBox("Nasabah tidak ditemukan.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub Tabungan_Transaksi_Per_Nasabah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
            CEK_Nasabah()
            dtDari.Select()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = Laporan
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
