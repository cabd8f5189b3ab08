''' <summary>
''' The handlers of the instalment receipt. The account is entered in txtNo_Rek (or picked from
''' PB_Nasabah_List, which calls CEK_Rekening), the instalment number in txtNo_Angsuran and the
''' amount in txtJumlah; Enter in each box runs its routine and moves on. Save and Print write
''' the receipt through Simpan into the row FIRST_LOAD reserved, with Jurnal_ID "Auto".
''' </summary>
Partial Public Class PB_Angsuran
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the account in txtNo_Rek: its data, its receipts, the number of instalments due and
    ''' the instalment number to pay. Daily loans get their interest at once.
    ''' </summary>
    Public Sub CEK_Rekening()
        CEK_Nasabah()
        ' CEK_Nasabah fills txtNo_Rek2 only with an account found and taken (not found clears both).
        If txtNo_Rek2.Text = "" Or txtNo_Rek2.Text <> txtNo_Rek.Text Then Exit Sub
        SELECT_Piutang_B_Head()
        DG_Piutang_B_Head()
        FORMAT_DG()
        CEK_Max_Angsuran()
        If txtJenis.Text.Contains("Harian") Then
            Hitung_Bunga_Harian()
        Else
            GET_NO_Angsuran()
            txtNo_Angsuran.Text = Nomor_Angsuran
            txtNo_Angsuran.Select()
        End If
    End Sub

    ''' <summary>Starts the next receipt: clears the form and reserves a new number.</summary>
    Private Sub BARU()
        Status = "New"
        CLEAR_Text()
        GET_NUM()
        INS_NUM()
        GET_NUM_JURNAL()
        txtNo_Rek.Select()
    End Sub

    ''' <summary>The parameters of rptPB_Nota_Piutang.rpt, from the receipt on screen.</summary>
    Private Sub GET_PARAMETER()
        MDI_Parent.GET_System()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        SET_PARAMETER("Naper", Naper)
        SET_PARAMETER("Alamat", Alamat)
        SET_PARAMETER("Telpon", Telpon)
        SET_PARAMETER("UserName", Username)
        SET_PARAMETER("No_Rek", txtNo_Rek.Text)
        SET_PARAMETER("Nama", txtNama.Text)
        SET_PARAMETER("No_Trx", txtNo_Trx.Text)
        SET_PARAMETER("Jumlah_Pinjaman", txtPinjaman.Text)
        SET_PARAMETER("Tgl_Trx", dtTanggal.Value.Date)
        SET_PARAMETER("Tgl_Angsuran", txtTgl_Angsuran.Text)
        SET_PARAMETER("Pokok", txtPokok.Text)
        SET_PARAMETER("Bunga", txtBunga.Text)
        SET_PARAMETER("Denda", txtDenda.Text)
        SET_PARAMETER("Jumlah", txtJumlah.Text)
        SET_PARAMETER("Saldo", txtSisa2.Text)
        SET_PARAMETER("Saldo_Lalu", txtSisa.Text)
        If cboCaraBayar.Text = "Cash" Then
            SET_PARAMETER("Sumber_Dana", "Cash")
        Else
            SET_PARAMETER("Sumber_Dana", "Tabungan No.Rek " & txtTBS_Rek.Text)
        End If
        SET_PARAMETER("Jurnal_ID", txtJurnal_ID.Text)
        SET_PARAMETER("Count_Bunga", lblBunga.Text)
        SET_PARAMETER("Count_Denda", lblDenda.Text)
        SET_PARAMETER("Terbilang", Bilangan)
    End Sub

    Private Sub SET_PARAMETER(ByVal Name As String, ByVal Value As Object)
        crParameterFieldLocation = crParameterFieldDefinitions.Item(Name)
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    Private Sub Piutang_B_Angsuran_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        FIRST_LOAD()
    End Sub

    ''' <summary>A number reserved for a receipt that was never saved is removed.</summary>
    Private Sub Piutang_B_Angsuran_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            DELETE_Piutang_B_Head()
        End If
        PB_Angsuran_List.btnRefresh.PerformClick()
    End Sub

    Private Sub txtNo_Rek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                End If
                CEK_Rekening()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub btnCari_Click(sender As System.Object, e As System.EventArgs) Handles btnCari.Click
        With PB_Nasabah_List
            .Status_Form = "From Angsuran"
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub dtTanggal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNo_Rek.Select()
        End If
    End Sub

    ''' <summary>
    ''' A new payment date changes the days late, so the split has to be worked out again before
    ''' saving. CLEAR_Text empties txtNo_Trx before it resets the date, which skips this.
    ''' </summary>
    Private Sub dtTanggal_ValueChanged(sender As Object, e As System.EventArgs) Handles dtTanggal.ValueChanged
        If txtNo_Trx.Text <> "" And txtTgl_Angsuran.Text <> "" And txtNo_Angsuran.Text <> "" Then
            HITUNG_Tanggal()
            btnSimpan.Enabled = False
            btnPrint.Enabled = False
        End If
    End Sub

    Private Sub txtNo_Angsuran_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Angsuran.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Angsuran.Text = "" Then
                MsgBox("Masukkan No Angsuran!", MsgBoxStyle.Information)
            Else
                HITUNG_Tanggal()
                Cek_Angsuran()
            End If
        End If
    End Sub

    Private Sub txtNo_Angsuran_TextChanged(sender As Object, e As System.EventArgs) Handles txtNo_Angsuran.TextChanged
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
    End Sub

    Private Sub txtBunga_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_MANUAL()
            txtDenda.Select()
        End If
    End Sub

    Private Sub txtBunga_TextChanged(sender As Object, e As System.EventArgs) Handles txtBunga.TextChanged
        If txtBunga.Text = "" Then
            txtBunga.Text = 0
        End If
    End Sub

    Private Sub txtDenda_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDenda.KeyDown
        If e.KeyCode = Keys.Enter Then
            HITUNG_MANUAL()
            txtJumlah.Select()
        End If
    End Sub

    Private Sub txtDenda_TextChanged(sender As Object, e As System.EventArgs) Handles txtDenda.TextChanged
        If txtDenda.Text = "" Then
            txtDenda.Text = 0
        End If
    End Sub

    Private Sub txtJumlah_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtJumlah.KeyDown
        If e.KeyCode = Keys.Enter Then
            Jumlah_Entered()
        End If
    End Sub

    ''' <summary>Any change to the amount blocks Save and Print until Enter splits it again.</summary>
    Private Sub txtJumlah_TextChanged(sender As Object, e As System.EventArgs) Handles txtJumlah.TextChanged
        btnSimpan.Enabled = False
        btnPrint.Enabled = False
    End Sub

    Private Sub cboCaraBayar_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCaraBayar.SelectedIndexChanged
        Cek_Saldo()
    End Sub

    Private Sub btnSimpan_Click(sender As System.Object, e As System.EventArgs) Handles btnSimpan.Click
        Simpan()
        BARU()
    End Sub

    ''' <summary>Prints the receipt, then saves it as Save does.</summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath & "\Report\rptPB_Nota_Piutang.rpt")
        GET_PARAMETER()
        CrDBLogin()
        CR.ReportSource = cryRpt
        cryRpt.PrintToPrinter(1, False, 1, 0)
        Simpan()
        BARU()
    End Sub

    Private Sub btnBatal_Click(sender As System.Object, e As System.EventArgs) Handles btnBatal.Click
        If Status = "New" Then
            DELETE_Piutang_B_Head()
        End If
        BARU()
    End Sub

    ''' <summary>
    ''' With the Editing right the grid edits on enter. An edited receipt is loaded into the form
    ''' as Status "Edit", its totals worked out again, and Save writes it back.
    ''' </summary>
    Private Sub DG_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellEndEdit
        If Status = "New" Then
            DELETE_Piutang_B_Head()
        End If
        Status = "Edit"
        DG_To_Text()
        HITUNG_MANUAL()
        btnSimpan.Enabled = True
    End Sub

    Private Sub btnPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport.Click
        ReportType = "PB Angsuran Per Nasabah From Transaksi"
        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnLayout_Click(sender As System.Object, e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptPB_Nota_Piutang.rpt"
        Edit_layout()
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Close()
    End Sub
End Class
