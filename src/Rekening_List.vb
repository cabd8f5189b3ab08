''' <summary>
''' A list of accounts of one product (table Tabel, alias Alias_Tabel, with the customer's name from
''' TBLNasabah), searched by the column chosen in cboCari. Double-click or Enter on a row runs
''' DG_CLICK, which each list writes for its own callers; btnNew opens the product's account form
''' for a new account (Rekening_Baru) and btnPrint the report Laporan. Shared by KRK_Nasabah_List,
''' TBS_Nasabah_List, PB_Nasabah_List, TBB_Nasabah_List and TBJ_Nasabah_List, which add their own
''' report options.
''' </summary>
Public MustInherit Class Rekening_List
    ''' <summary>Names the form that opened the list; read by DG_CLICK.</summary>
    Public Status_Form As String
    ReadOnly Tabel As String
    ReadOnly Alias_Tabel As String
    ''' <summary>The columns shown, e.g. "K.No_Rek, N.Nama_Nasabah, N.Alamat".</summary>
    ReadOnly Kolom_Tampil As String
    ''' <summary>The ReportType btnPrint opens Reports_General with, e.g. "KRK Daftar Nasabah".</summary>
    ReadOnly Laporan As String

    Protected Sub New(ByVal Tabel As String, ByVal Alias_Tabel As String, ByVal Kolom_Tampil As String, ByVal Laporan As String)
        InitializeComponent()
        Me.Tabel = Tabel
        Me.Alias_Tabel = Alias_Tabel
        Me.Kolom_Tampil = Kolom_Tampil
        Me.Laporan = Laporan
    End Sub

    ''' <summary>Hands the picked account to the form named by Status_Form, or opens it.</summary>
    Public MustOverride Sub DG_CLICK()

    ''' <summary>Opens the product's account form with Status "New".</summary>
    Protected MustOverride Sub Rekening_Baru()

    ''' <summary>
    ''' The column name comes only from cboCari's own items; the typed text goes in as a parameter.
    ''' </summary>
    Public Sub SELECT_Rekening()
        Dim dt As New DataTable
        Dim Kolom As String = If(cboCari.Items.Contains(cboCari.Text), cboCari.Text, "Nama_Nasabah")
        Dim CMD As New SqlCommand("SELECT " & Kolom_Tampil & " " & _
            "FROM " & Tabel & " " & Alias_Tabel & " LEFT JOIN TBLNasabah N ON N.No_ID=" & Alias_Tabel & ".No_ID WHERE " & Kolom & " LIKE @Cari ORDER BY " & Alias_Tabel & ".No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            DG.DataSource = dt
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Private Sub Rekening_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        If cboCari.Text = "" Then cboCari.Text = "Nama_Nasabah"
        SELECT_Rekening()
        txtCari.Select()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        SELECT_Rekening()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            SELECT_Rekening()
            DG.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Rekening_Baru()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ReportType = Laporan
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DG_DoubleClick(sender As Object, e As EventArgs) Handles DG.DoubleClick
        DG_CLICK()
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            DG_CLICK()
        End If
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
