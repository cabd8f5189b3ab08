''' <summary>
''' List of term-savings transactions in a period, optionally of one account; Status_Transaksi
''' "Bunga" narrows it to interest postings. It holds dtDari, dtSampai and txtNo_Rek that
''' Reports_General reads while its report prints.
''' </summary>
Public Class TBB_Transaksi_List
    Public Status_Transaksi As String
    Private dtList As DataTable

    Private Sub TBB_Transaksi_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT T.No_Trx, T.No_Rek, N.Nama_Nasabah, T.Tgl_Trx, T.Kode_Trx, J.Jenis, T.Debet, T.Kredit, T.Saldo, T.Keterangan, T.Jurnal_ID, T.User_ID " & _
                           "FROM TBB_Transaksi T LEFT JOIN TBB_Nasabah S ON T.No_Rek=S.No_Rek LEFT JOIN TBLNasabah N ON S.No_ID=N.No_ID LEFT JOIN TBB_Jenis_Trx J ON T.Kode_Trx=J.Kode " & _
                           "WHERE T.Tgl_Trx BETWEEN @Dari AND @Sampai AND T.Jurnal_ID<>'00'"
            If txtNo_Rek.Text <> "" Then
                .CommandText &= " AND T.No_Rek=@No_Rek"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            End If
            If Status_Transaksi = "Bunga" Then
                .CommandText &= " AND J.Jenis='Bunga'"
            End If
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
            ReportType = "TBB Bunga"
        Else
            ReportType = "TBB Transaksi"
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
