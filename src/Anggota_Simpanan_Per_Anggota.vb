' Looks up the number typed into txtNo_Anggota, shows its Nama, and loads that number's rows from
' Anggota_Simpanan_Q between dtDari and dtSampai. Pressing Enter in txtNo_Anggota or clicking
' btnRefresh calls CEK_Anggota, which calls DG_SIMPANAN only on a match, which then calls
' FORMAT_DG. Each query opens CONN itself and closes it again. btnPrint passes the same date range
' to Reports_WithDate, and F5 or an empty number opens Anggota_List.
Imports System.Data.SqlClient
Imports System.Math

Public Class Anggota_Simpanan_Per_Anggota
    ''' <summary>
    ''' Only the first matching row is read, so duplicate numbers show the first name returned. On
    ''' no match it clears the name and DataSource, so rows from an earlier lookup are not left
    ''' showing.
    ''' </summary>
    Sub CEK_Anggota()
        cmdAnggota = New SqlCommand
        With cmdAnggota
            .Connection = CONN.Open
            .CommandText = "Select (Nama) From Anggota_Daftar_Q Where NoAnggota=@NoAnggota"
            .Parameters.AddWithValue("@NoAnggota", txtNo_Anggota.Text)
            Try
                Reader = cmdAnggota.ExecuteReader
                If Reader.Read Then
                    txtNama.Text = Reader.GetValue(0)
                    ' DG_SIMPANAN runs while Reader is still open on CONN, and it also closes CONN
                    ' before control returns here.
                    DG_SIMPANAN()
                    btnPrint.Focus()
                Else
                    txtNama.Text = ""
                    DG.DataSource = Nothing
                    MsgBox("Anggota tidak ditemukan. tekan F5 untuk mencari!")
                End If
                CONN.Close()
            Catch ex As Exception
                ' The method name is prefixed so the message shows which lookup failed.
                MsgBox(Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Rows are filled into a DataSet table named MDT_Simpanan and bound through DefaultViewManager
    ''' plus DataMember, so the table name must match in both places.
    ''' </summary>
    Sub DG_SIMPANAN()
        Dim CMD_SELECT As SqlCommand
        Dim ADS_SELECT As SqlDataAdapter
        Dim DST_SELECT As New DataSet
        Dim TBL_SELECT As New DataTable

        Try
            CMD_SELECT = New SqlCommand
            With CMD_SELECT
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                ' BETWEEN includes both ends and both dates are passed without their time part. If
                ' TglTrx holds a time of day, rows later than midnight on dtSampai's day fall
                ' outside the range. Sorting by NoTrx keeps same-day rows in a fixed order.
                .CommandText = "SELECT NoTrx,TglTrx,SP,SW,SS FROM Anggota_Simpanan_Q " &
                    "WHERE NoAnggota=@NoAnggota AND " &
                    "(TglTrx BETWEEN @Dari AND @Sampai) ORDER BY TglTrx ASC,NoTrx ASC"
                .Parameters.AddWithValue("@NoAnggota", txtNo_Anggota.Text)
                .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
                .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            End With
            ADS_SELECT = New SqlDataAdapter(CMD_SELECT)
            DST_SELECT.Clear()
            ADS_SELECT.Fill(DST_SELECT, "MDT_Simpanan")
            CONN.Close()
            TBL_SELECT = DST_SELECT.Tables("MDT_Simpanan")
            With DG
                .DataSource = DST_SELECT.DefaultViewManager
                .DataMember = "MDT_Simpanan"
            End With
            ' FORMAT_DG addresses columns by index, so it depends on the SELECT order NoTrx,
            ' TglTrx, SP, SW, SS.
            FORMAT_DG()
        Catch ex As Exception
            MsgBox("ERROR READING Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub FORMAT_DG()
        With DG
            With .Columns(0)
                .Width = 120
            End With
            With .Columns(1)
                .Width = 70
                .DefaultCellStyle.Format = "dd-MM-yy"
            End With
            With .Columns(2)
                .Width = 90
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Shows whole numbers with group separators and at least one digit, so 1234567.4
                ' displays as 1,234,567 and zero displays as 0.
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(3)
                .Width = 90
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(4)
                .Width = 90
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
        End With
    End Sub

    Private Sub Periode_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' Year and month are taken as text from today and converted back for New Date. dtDari
        ' therefore opens on the 1st of the current month and dtSampai on today.
        Tahun = Format(Date.Today, "yyyy")
        Bulan = Format(Date.Today, "MM")
        dtDari.Value = New Date(Tahun, Bulan, 1)
        dtSampai.Value = Date.Today
        txtNo_Anggota.Select()
    End Sub
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' ReportType is set before the form is shown. The form then gets this form's dates and
        ' previews by itself through PerformClick.
        ReportType = "Simpanan Anggota Per Anggota"
        With Reports_WithDate
            ' The report form is attached to MDI_Parent only when Mode is not "Basic".
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .dtDari.Value = dtDari.Value.Date
            .dtSampai.Value = dtSampai.Value.Date
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub txtNoRek_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Anggota.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty number opens Anggota_List, the same list F5 opens as the not-found
            ' message suggests.
            If txtNo_Anggota.Text = "" Then
                With Anggota_List
                    .Status_Form = "From Laporan Simpanan"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Else
                CEK_Anggota()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            With Anggota_List
                .Status_Form = "From Laporan Simpanan"
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in dtDari moves focus to the number field, ready for the next lookup.
    ''' </summary>
    Private Sub dtDari_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtDari.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Anggota.Select()
        End If
    End Sub

    Private Sub btnLayout_Click(sender As System.Object, e As System.EventArgs) Handles btnLayout.Click
        Dim Proc As New Process
        ' The .rpt file is opened through the shell, so it starts in whatever program is
        ' associated with that extension.
        Dim ProcInfo As New ProcessStartInfo(Application.StartupPath & "\Report\rptAnggota_Simpanan_Individual.rpt")
        ProcInfo.UseShellExecute = True
        ProcInfo.WindowStyle = ProcessWindowStyle.Normal
        Proc.StartInfo = ProcInfo
        Proc.Start()
    End Sub

    ''' <summary>
    ''' The full lookup runs again, so changes to the dates or the number take effect.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        CEK_Anggota()
    End Sub
End Class
