''' <summary>
''' Report screen for the transactions one user entered in a period. Reports_General reads dtDari,
''' dtSampai, txtUserID and txtUsername from the form for its report (Laporan). Shared by
''' TBS_Transaksi_Per_User and TBB_Transaksi_Per_User.
''' </summary>
Public MustInherit Class Tabungan_Transaksi_Per_User
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "TBS Transaksi Per User".</summary>
    ReadOnly Laporan As String

    Protected Sub New(ByVal Laporan As String)
        InitializeComponent()
        Me.Laporan = Laporan
    End Sub

    ''' <summary>Shows the name of the user in txtUserID, or empties it when there is none.</summary>
    Public Sub CEK_User()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT Username FROM Users WHERE User_ID=@User_ID"
            .Parameters.AddWithValue("@User_ID", txtUserID.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then
                txtUsername.Text = Reader("Username") & ""
            Else
                txtUsername.Text = ""
                MsgBox("User tidak ditemukan.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub Tabungan_Transaksi_Per_User_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        txtUserID.Text = User_ID
        txtUsername.Text = Username
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_User()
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
