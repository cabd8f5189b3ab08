' Form for editing one account's opening balance. Save checks that the balance text is a decimal,
' writes it to the Akun_Daftar row with the same account code, and logs the change. It then calls
' Get_Aktiva, Get_Passiva and Get_Balance on Saldo_Awal before closing. Pressing Enter in the
' balance box reformats the number and moves focus to Save. Load applies the background from the
' saved theme.
Imports System.Data.SqlClient
Public Class Saldo_Update
    Sub UPDATE_Akun()

        cmdAkun = New SqlCommand
        With cmdAkun
            .Connection = CONN.Open
            ' The same @KodeAkun is both set and matched, so only Saldo_Awal changes; an unknown
            ' code updates zero rows without raising an error.
            .CommandText = "UPDATE Akun_Daftar SET KodeAkun=@KodeAkun,Saldo_Awal=@Saldo_Awal WHERE KodeAkun=@KodeAkun"
            .Parameters.Clear()
            .Parameters.AddWithValue("@KodeAkun", txtKodeAkun.Text)
            ' Convert.ToDecimal reads the current culture, so grouped text from the Enter handler,
            ' such as "1,234.50", parses back to 1234.5.
            .Parameters.AddWithValue("@Saldo_Awal", Convert.ToDecimal(txtAwal.Text))
            .ExecuteNonQuery()
        End With

        LOG("Edit/Insert", "Daftar Akun", txtNamaAkun.Text, CDbl(txtAwal.Text), "Perubahan Saldo Awal Neraca")


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim nilai As Decimal
        ' Decimal.TryParse with default styles accepts thousands separators, so reformatted text
        ' passes; on failure the form stays open and nothing is written.
        If Not Decimal.TryParse(txtAwal.Text, nilai) Then
            MsgBox("Saldo awal harus berupa angka.", MsgBoxStyle.Exclamation)
            txtAwal.Focus()
            Exit Sub
        End If
        UPDATE_Akun()
        ' Runs only after UPDATE_Akun returns, so these three calls follow the database write.
        With Saldo_Awal
            .Get_Aktiva()
            .Get_Passiva()
            .Get_Balance()
        End With

        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtAwal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAwal.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not IsNumeric(txtAwal.Text) Then
                MsgBox("Saldo awal harus berupa angka.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' With comma grouping and a period decimal, 1234.5 becomes "1,234.50".
            txtAwal.Text = Format(CDec(txtAwal.Text), "###,##0.#0")
            btnSave.Focus()
        End If
    End Sub

    Private Sub Saldo_Update_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' A theme name not listed here leaves the background image unchanged.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile
        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch
        ElseIf My.Settings.Theme = "None" Then
            Me.BackgroundImage = Nothing
        End If
    End Sub
End Class
