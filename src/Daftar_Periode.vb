''' <summary>
''' A list of the rows that Perintah selects between dtDari and dtSampai (its @Dari and @Sampai);
''' btnNew opens the form that records a new one (Baru). Shared by KRK_Perpanjang_List,
''' PB_Penyesuaian_List and TB_Header_List.
''' </summary>
Public MustInherit Class Daftar_Periode
    ''' <summary>The query, with @Dari and @Sampai for the period.</summary>
    ReadOnly Perintah As String
    ''' <summary>The routine named before an error message, e.g. "SELECT_KRK_Perpanjang".</summary>
    ReadOnly Nama_Select As String

    Protected Sub New(ByVal Perintah As String, ByVal Nama_Select As String)
        InitializeComponent()
        Me.Perintah = Perintah
        Me.Nama_Select = Nama_Select
    End Sub

    ''' <summary>Opens the form that records a new row, with Status "New".</summary>
    Protected MustOverride Sub Baru()

    Sub SELECT_Daftar()
        Dim dt As New DataTable
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = Perintah
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            CONN.Close()
            DG.DataSource = dt
        Catch ex As Exception
            MsgBox(Nama_Select & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub Daftar_Periode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        SELECT_Daftar()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SELECT_Daftar()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Baru()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
