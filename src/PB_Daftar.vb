''' <summary>
''' A list of loan choices, one column Kolom in table Tabel, edited in the grid; Save writes the grid
''' back as the whole list. Shared by PB_Alokasi, PB_Kelompok and PB_Sektor.
''' </summary>
Public MustInherit Class PB_Daftar
    ReadOnly Tabel As String
    ReadOnly Kolom As String
    ''' <summary>The name written to the log, e.g. "Alokasi Kredit".</summary>
    ReadOnly Judul As String
    Dim dtDaftar As New DataTable

    Protected Sub New(ByVal Tabel As String, ByVal Kolom As String, ByVal Judul As String)
        InitializeComponent()
        Me.Tabel = Tabel
        Me.Kolom = Kolom
        Me.Judul = Judul
    End Sub

    Sub SELECT_Daftar()
        dtDaftar = New DataTable
        DTCreate("SELECT * FROM " & Tabel & " ORDER BY " & Kolom, dtDaftar)
        DG.DataSource = dtDaftar
    End Sub

    Private Sub PB_Daftar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Daftar()
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Dim CMD As New SqlCommand("DELETE FROM " & Tabel, CONN.Open)
        Try
            CMD.ExecuteNonQuery()
            For Each Row As DataRow In dtDaftar.Rows
                If Row.RowState = DataRowState.Deleted OrElse Row(Kolom).ToString = "" Then Continue For
                CMD = New SqlCommand("INSERT INTO " & Tabel & " (" & Kolom & ") VALUES(@" & Kolom & ")", CONN.Open)
                CMD.Parameters.AddWithValue("@" & Kolom, Row(Kolom).ToString)
                CMD.ExecuteNonQuery()
            Next
            CONN.Close()
            LOG("Edit", Judul, "", 0, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            SELECT_Daftar()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
