' Manages one special classification per account number. On load, the form applies the background
' for the saved theme, then binds the classification combo to every row of the Klasifikasi table.
' The number typed in txtNo_Rek is the key for reading, saving and deleting rows in
' Klasifikasi_Special. The combo's SelectedValue carries the classification ID that is stored.
' Save and delete each write a log entry through Fungsi.LOG after their command succeeds.
Imports System.Data.SqlClient
Public Class Klasifikasi_Special
    Public strSQLKlas As String
    Public cmdKlas As SqlCommand
    Public daKlas As SqlDataAdapter
    Public drKlas As SqlDataReader
    ''' <summary>
    ''' The dataset is created with the form, so Fill_cboKlasifikasi can clear it and refill its
    ''' MDT_Klas table without making it first.
    ''' </summary>
    Public dsKlas As New DataSet
    Public dtKlas As New DataTable
    Public dvKlas As DataView

    Private Sub Update_Klasifikasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        ' A theme name that matches no branch leaves the background as the designer set it. Only
        ' "Green Doted" tiles its image; the others stretch it.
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

        ' The combo is refilled on every load, after styling, so it shows the current contents of
        ' Klasifikasi.
        Call Fill_cboKlasifikasi()
    End Sub

    Sub Fill_cboKlasifikasi()
        Try
            cmdKlas = New SqlCommand
            cmdKlas.Connection = CONN.Open
            cmdKlas.CommandType = CommandType.Text
            cmdKlas.CommandText = "Select * From Klasifikasi"
            daKlas = New SqlDataAdapter(cmdKlas)
            ' Clearing first stops a second fill from appending duplicate rows to MDT_Klas.
            dsKlas.Clear()
            daKlas.Fill(dsKlas, "MDT_Klas")
            CONN.Close()
            With cboKlasifikasi
                ' Bound after Fill. SelectedValue is the Klasifikasi_ID and the visible text is
                ' the Klasifikasi name. If the query fails, the error box shows and the combo
                ' keeps its earlier binding.
                .DataSource = dsKlas.Tables("MDT_Klas")
                .ValueMember = "Klasifikasi_ID"
                .DisplayMember = "Klasifikasi"
            End With
        Catch ex As Exception
            MsgBox("ERROR Fill Klasifikasi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub CEK_Klasifikasi()
        Try
            Dim Cmd As New SqlCommand
            Cmd.Connection = CONN.Open
            Cmd.CommandText = "SELECT * FROM Klasifikasi_Special WHERE No_Rek=@No_Rek"
            Cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Reader = Cmd.ExecuteReader
            ' Only the first matching row is read. With no row, the current selection stays. The
            ' stored Klasifikasi value is matched against Klasifikasi_ID, so it must hold the ID,
            ' as btnSave_Click writes it.
            If Reader.Read Then
                cboKlasifikasi.SelectedValue = Reader("Klasifikasi")
            End If
        Catch ex As Exception
            MsgBox("ERROR Ceking Klasifikasi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim Cmd As New SqlCommand
            Cmd.Connection = CONN.Open
            Cmd.CommandText = "DELETE FROM Klasifikasi_Special WHERE No_Rek=@No_Rek"
            Cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Cmd.ExecuteNonQuery()

            ' The affected-row count is not checked, so an account with no row still reaches the
            ' log and the success message. The log records the displayed name, not the ID.
            Fungsi.LOG("Delete", "Klasifikasi Spesial", txtNo_Rek.Text, 0, cboKlasifikasi.Text)
            MsgBox("Berhasil.", MsgBoxStyle.Information)
            ' The form closes only when no exception was thrown.
            Me.Close()
        Catch ex As Exception
            MsgBox("ERROR Deleting Klasifikasi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim Cmd As New SqlCommand
            Cmd.Connection = CONN.Open
            ' The UPDATE runs when the account already has a row here;
            ' otherwise a new row is inserted. The INSERT lists no columns, so the table must hold
            ' No_Rek first and Klasifikasi second.
            Cmd.CommandText = "IF EXISTS (SELECT * FROM Klasifikasi_Special KS " & _
                              " WHERE KS.No_Rek=@No_Rek) " & _
                              "UPDATE Klasifikasi_Special SET Klasifikasi=@Klasifikasi WHERE No_Rek=@No_Rek " & _
                              "ELSE INSERT INTO Klasifikasi_Special VALUES(@No_Rek,@Klasifikasi)"
            Cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            ' Convert.ToString turns a missing selection (Nothing) into an empty string instead of
            ' throwing.
            Cmd.Parameters.AddWithValue("@Klasifikasi", Convert.ToString(cboKlasifikasi.SelectedValue))
            Cmd.ExecuteNonQuery()

            ' Unlike delete, saving leaves the form open so the user can make further edits.
            Fungsi.LOG("Edit/Insert", "Klasifikasi Spesial", txtNo_Rek.Text, 0, cboKlasifikasi.Text)
            MsgBox("Berhasil.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("ERROR Saving Klasifikasi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
