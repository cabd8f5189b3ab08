''' <summary>
''' Lists the overdraft transactions between dtDari and dtSampai, optionally of one account, and
''' opens KRK_Transaksi for a new one. With Status_Transaksi "Bunga" only the month-end postings
''' (4001, 4002, 5001, 5002) are listed and printed. Reports_General reads dtDari, dtSampai and
''' txtNo_Rek while the report prints, so the list stays open.
''' </summary>
Public Class KRK_Transaksi_List
    ''' <summary>
    ''' Set by the caller before Show. "Bunga" narrows the query, retitles the form on load and
    ''' picks the "KRK Bunga" report.
    ''' </summary>
    Public Status_Transaksi As String

    Sub SELECT_KRK_Transaksi()
        Dim dt As New DataTable
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .CommandText = "SELECT No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID FROM KRK_Transaksi " & _
                           "WHERE Tgl_Trx BETWEEN @Dari AND @Sampai"
            ' Only the date part of each picker is passed, and BETWEEN includes both ends.
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' With an empty account box, every account is listed.
            If txtNo_Rek.Text <> "" Then
                .CommandText &= " AND No_Rek=@No_Rek"
                .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            End If
            If Status_Transaksi = "Bunga" Then
                ' The interest-only filter is appended after the optional account filter, and both
                ' are joined by AND.
                .CommandText &= " AND (Kode_Trx='4001' OR Kode_Trx='4002' OR Kode_Trx='5001' OR Kode_Trx='5002')"
            End If
            ' ORDER BY must come last, after every optional WHERE part has been appended.
            .CommandText &= " ORDER BY Tgl_Trx,Jam"
        End With
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            CONN.Close()
            DG.DataSource = dt
            With DG
                .Columns("Debet").DefaultCellStyle.Format = "###,##0"
                .Columns("Kredit").DefaultCellStyle.Format = "###,##0"
                .Columns("Saldo").DefaultCellStyle.Format = "###,##0"
                .Columns("Keterangan").Width = 200
            End With
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    Private Sub KRK_Transaksi_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        If Status_Transaksi = "Bunga" Then Me.Text = "Bunga Rekening Koran"
        ' The default range runs from the first of the current month to today.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
        SELECT_KRK_Transaksi()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SELECT_KRK_Transaksi()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With KRK_Transaksi
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Reports_General picks its report from ReportType, so this is set before the form is
        ' shown.
        If Status_Transaksi = "Bunga" Then
            ReportType = "KRK Bunga"
        Else
            ReportType = "KRK Transaksi"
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
