''' <summary>
''' Prints a report (Laporan) of the overdraft account in txtNo_Rek between dtDari and dtSampai,
''' with the balance at dtSampai (Last_Saldo). Reports_General reads txtNo_Rek, dtDari, dtSampai and
''' Last_Saldo from the form. Shared by KRK_Rekening_Koran and KRK_Transaksi_Per_Nasabah.
''' </summary>
Public MustInherit Class KRK_Laporan_Rekening
    ''' <summary>Balance of the account at dtSampai, passed to the report as Saldo.</summary>
    Public Last_Saldo As Decimal
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "KRK Rekening Koran".</summary>
    ReadOnly Laporan As String

    Protected Sub New(ByVal Laporan As String)
        InitializeComponent()
        Me.Laporan = Laporan
    End Sub

    ''' <summary>Shows the name on the account in txtNo_Rek.</summary>
    Public Sub CEK_Nasabah()
        txtNama.Text = ""
        Dim CMD As New SqlCommand("SELECT Nama FROM KRK_Nasabah WHERE No_Rek=@No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then txtNama.Text = Reader("Nama").ToString
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>Takes the running balance of the account's last transaction up to dtSampai.</summary>
    Sub GET_Last_Saldo()
        Last_Saldo = 0
        Dim CMD As New SqlCommand("SELECT Saldo FROM KRK_Transaksi WHERE No_Rek=@No_Rek AND Tgl_Trx<=@Sampai ORDER BY Tgl_Trx DESC, Jam DESC", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        CMD.Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then Last_Saldo = Reader("Saldo")
            Reader.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
            CEK_Nasabah()
        End If
    End Sub

    Private Sub KRK_Laporan_Rekening_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        GET_Last_Saldo()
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
