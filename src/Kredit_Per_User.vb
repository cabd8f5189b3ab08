''' <summary>
''' Prints a report (Laporan) of what the user in txtUserID posted between dtDari and dtSampai; the
''' report also names the user from txtUsername. Shared by KRK_Transaksi_Per_User and
''' PB_Angsuran_Per_User.
''' </summary>
Public MustInherit Class Kredit_Per_User
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "KRK Transaksi Per User".</summary>
    ReadOnly Laporan As String

    Protected Sub New(ByVal Laporan As String)
        InitializeComponent()
        Me.Laporan = Laporan
    End Sub

    ''' <summary>Shows the name of the user whose ID is in txtUserID.</summary>
    Sub CEK_User()
        txtUsername.Text = ""
        Dim CMD As New SqlCommand("SELECT Username FROM Users WHERE User_ID=@User_ID", CONN.Open)
        CMD.Parameters.AddWithValue("@User_ID", txtUserID.Text)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then txtUsername.Text = Reader("Username").ToString
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        If e.KeyCode = Keys.Enter Then CEK_User()
    End Sub

    Private Sub Kredit_Per_User_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        txtUserID.Text = User_ID
        txtUsername.Text = Username
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        CEK_User()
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
