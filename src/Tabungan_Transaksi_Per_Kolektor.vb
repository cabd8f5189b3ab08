''' <summary>
''' Report screen for the transactions of one collector (txtKolektor, from TBS_Kolektor) in a
''' period. Reports_General reads dtDari, dtSampai and txtKolektor from the form for the report that
''' Laporan names. Shared by TBS_Transaksi_Per_Kolektor and TBB_Transaksi_Per_Kolektor.
''' </summary>
Public MustInherit Class Tabungan_Transaksi_Per_Kolektor
    ''' <summary>True: dtDari starts at the first day of this month; False: it starts today.</summary>
    ReadOnly Dari_Awal_Bulan As Boolean

    Protected Sub New(ByVal Dari_Awal_Bulan As Boolean)
        InitializeComponent()
        Me.Dari_Awal_Bulan = Dari_Awal_Bulan
    End Sub

    ''' <summary>The ReportType btnPrint opens Reports_General with.</summary>
    Protected MustOverride Function Laporan() As String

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

    Private Sub Tabungan_Transaksi_Per_Kolektor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        If Dari_Awal_Bulan Then
            dtDari.Value = GetFirstDayOfMonth(Date.Today)
        Else
            dtDari.Value = Date.Today
        End If
        dtSampai.Value = Date.Today
    End Sub

    Private Sub txtKolektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Kolektor()
            dtDari.Select()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = Laporan()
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
