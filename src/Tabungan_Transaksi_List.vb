''' <summary>
''' List of one product's transactions (&lt;Awalan&gt;_Transaksi) in a period, optionally of one
''' account; Status_Transaksi narrows it as Saring_Status says. It holds dtDari, dtSampai and
''' txtNo_Rek that Reports_General reads while its report prints. Shared by TBS_Transaksi_List and
''' TBB_Transaksi_List.
''' </summary>
Public MustInherit Class Tabungan_Transaksi_List
    Public Status_Transaksi As String
    Private dtList As DataTable
    ''' <summary>The table prefix: "TBS" or "TBB".</summary>
    ReadOnly Awalan As String
    ''' <summary>Columns listed after the common ones, e.g. ", T.Kas_ID"; "" for none.</summary>
    ReadOnly Kolom_Tambahan As String
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "TBS Transaksi".</summary>
    ReadOnly Laporan As String
    ''' <summary>The ReportType when Status_Transaksi is "Bunga", e.g. "TBS Bunga".</summary>
    ReadOnly Laporan_Bunga As String

    Protected Sub New(ByVal Awalan As String, ByVal Kolom_Tambahan As String, ByVal Laporan As String, ByVal Laporan_Bunga As String)
        InitializeComponent()
        Me.Awalan = Awalan
        Me.Kolom_Tambahan = Kolom_Tambahan
        Me.Laporan = Laporan
        Me.Laporan_Bunga = Laporan_Bunga
    End Sub

    ''' <summary>
    ''' The condition Status_Transaksi adds to the query, starting " AND ", or "" for all rows.
    ''' </summary>
    Protected MustOverride Function Saring_Status() As String

    Private Sub Tabungan_Transaksi_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT T.No_Trx, T.No_Rek, N.Nama_Nasabah, T.Tgl_Trx, T.Kode_Trx, J.Jenis, T.Debet, T.Kredit, T.Saldo, T.Keterangan, T.Jurnal_ID, T.User_ID" & Kolom_Tambahan & " " & _
                           "FROM " & Awalan & "_Transaksi T LEFT JOIN " & Awalan & "_Nasabah S ON T.No_Rek=S.No_Rek LEFT JOIN TBLNasabah N ON S.No_ID=N.No_ID LEFT JOIN " & Awalan & "_Jenis_Trx J ON T.Kode_Trx=J.Kode " & _
                           "WHERE T.Tgl_Trx BETWEEN @Dari AND @Sampai AND T.Jurnal_ID<>'00'"
            If txtNo_Rek.Text <> "" Then
                .CommandText &= " AND T.No_Rek=@No_Rek"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            End If
            .CommandText &= Saring_Status()
            .CommandText &= " ORDER BY T.No_Trx"
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
        End With
        dtList = New DataTable
        Try
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dtList)
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        DG.DataSource = dtList
        For Each Kolom As String In New String() {"Debet", "Kredit", "Saldo"}
            DG.Columns(Kolom).DefaultCellStyle.Format = "###,##0"
            DG.Columns(Kolom).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Status_Transaksi = "Bunga" Then
            ReportType = Laporan_Bunga
        Else
            ReportType = Laporan
        End If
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
