''' <summary>
''' Prints a product's customer list as at a date: the report chosen in cboLaporan reads dtDari and
''' dtSampai from here.
''' </summary>
Public Class Periodic_Daftar_Nasabah
    ''' <summary>
    ''' Backing field for Status_Form. It holds the product code last assigned, and the getter
    ''' returns it unchanged.
    ''' </summary>
    Dim Status As String

    ''' <summary>
    ''' The product the menu asks for ("PB", "KRK", "TBS", "TBB", "TBJ", "Anggota", "Klasifikasi"); setting it
    ''' offers that product's reports in cboLaporan.
    ''' </summary>
    Public Property Status_Form As String
        Get
            Return Status
        End Get
        Set(ByVal value As String)
            ' The code is stored before the list is rebuilt, so Status_Form reads back the new
            ' product even if no report item matches it.
            Status = value
            With cboLaporan.Items
                ' The old items are cleared first. Switching from one product to another then
                ' replaces that product's reports instead of appending to them.
                .Clear()
                ' A code that matches no Case leaves cboLaporan empty.
                Select Case value
                    Case "PB"
                        ' The item text is what btnPrint passes on as ReportType, so each item
                        ' must be spelled exactly as the report it should open.
                        .AddRange(New Object() {"PB Daftar Nasabah Periodic", "PB Daftar Nasabah Periodic Per Tanggal", "PB Daftar Nasabah Periodic Per Jenis", _
                                                "PB Daftar Nasabah Periodic Per Alokasi", "PB Daftar Nasabah Periodic Per Sektor", "PB Daftar Nasabah Periodic Per Kelompok", _
                                                "PB Daftar Nasabah Periodic Per Kolektor", "PB Daftar Nasabah Anggota"})
                    Case "KRK"
                        .AddRange(New Object() {"KRK Daftar Nasabah Periodic", "KRK Daftar Nominatif"})
                    Case "TBS"
                        .AddRange(New Object() {"TBS Daftar Nasabah Periodic", "TBS Daftar Nasabah Periodic Kolektor", "TBS Daftar Nasabah Periodic Wilayah", _
                                                "TBS Daftar Nasabah Periodic List Kolektor", "TBS Daftar Nasabah Periodic List Wilayah", "TBS Daftar Nasabah Periodic List Jenis"})
                    Case "TBB"
                        .Add("TBB Daftar Nasabah Periodic")
                    Case "TBJ"
                        .Add("TBJ Daftar Nasabah Periodic")
                    Case "Anggota"
                        .Add("Daftar Anggota Periodic")
                    Case "Klasifikasi"
                        .AddRange(New Object() {"PB Kaslifikasi Sumaries", "PB Kaslifikasi Detail"})
                End Select
            End With
            ' Selecting the first item keeps cboLaporan.Text from being empty when Print is
            ' pressed. With an unknown code nothing is selected.
            If cboLaporan.Items.Count > 0 Then cboLaporan.SelectedIndex = 0
            ' For example, the value "TBS" gives the title "Daftar Nasabah Periodic TBS".
            Me.Text = "Daftar Nasabah Periodic " & value
        End Set
    End Property

    Private Sub Periodic_Daftar_Nasabah_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        ' The default period runs from the first of the current month to today. If today is the
        ' 17th, the range is the 1st to the 17th.
        dtDari.Value = GetFirstDayOfMonth(Date.Today)
        dtSampai.Value = Date.Today
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' ReportType is shared state that the report form reads, so it must be set before that
        ' form is shown.
        ReportType = cboLaporan.Text
        With Reports_General
            ' Outside "Basic" mode the report opens as a child of MDI_Parent. In Basic mode it
            ' opens as a window of its own.
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            ' Focus brings the report forward when it was already open.
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
