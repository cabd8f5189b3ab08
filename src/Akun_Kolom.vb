''' <summary>
''' One column Kolom of each account (Akun_Daftar) edited in the grid, shared by Arus_Kas and
''' Sandi_Kesehatan. Only that column can be edited; Simpan writes the changed rows.
''' </summary>
Public MustInherit Class Akun_Kolom
    ReadOnly Kolom As String
    ''' <summary>The name written to the log, e.g. "Arus Kas".</summary>
    ReadOnly Judul As String
    Dim DT As New DataTable

    Protected Sub New(ByVal Kolom As String, ByVal Judul As String)
        InitializeComponent()
        Me.Kolom = Kolom
        Me.Judul = Judul
    End Sub

    Sub SELECT_Akun()
        DT = New DataTable
        DTCreate("SELECT KodeAkun,NamaAkun," & Kolom & " FROM Akun_Daftar ORDER BY KodeAkun", DT)
        DG.DataSource = DT
        DG.Columns(0).ReadOnly = True
        DG.Columns(1).ReadOnly = True
        DG.Columns(1).Width = 300
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' The row being edited in the grid is committed to the table first.
        DG.EndEdit()
        Me.BindingContext(DT).EndCurrentEdit()
        Dim cmd As New SqlCommand("UPDATE Akun_Daftar SET " & Kolom & "=@" & Kolom & " WHERE KodeAkun=@KodeAkun", CONN.Open)
        For Each R As DataRow In DT.Rows
            If R.RowState = DataRowState.Modified Then
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@" & Kolom, R(Kolom))
                cmd.Parameters.AddWithValue("@KodeAkun", R("KodeAkun"))
                cmd.ExecuteNonQuery()
            End If
        Next
        CONN.Close()
        LOG("Edit", Judul, "", 0, "")
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        SELECT_Akun()
    End Sub

    Private Sub Akun_Kolom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Akun()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
