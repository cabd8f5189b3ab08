<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MoPul
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnPrabayar = New System.Windows.Forms.Button
        Me.btnPulsaData = New System.Windows.Forms.Button
        Me.btnPascaBayar = New System.Windows.Forms.Button
        Me.btnInternetTV = New System.Windows.Forms.Button
        Me.btnFinance = New System.Windows.Forms.Button
        Me.btnPDAM = New System.Windows.Forms.Button
        Me.btnPBB = New System.Windows.Forms.Button
        Me.lblTipe = New System.Windows.Forms.Label
        Me.cboTipe = New System.Windows.Forms.ComboBox
        Me.lblPhone = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lblKodePulsa = New System.Windows.Forms.Label
        Me.txtKodePulsa = New System.Windows.Forms.TextBox
        Me.lblHarga = New System.Windows.Forms.Label
        Me.txtHarga = New System.Windows.Forms.TextBox
        Me.lblHPP = New System.Windows.Forms.Label
        Me.txtHPP = New System.Windows.Forms.TextBox
        Me.lblCaraBayar = New System.Windows.Forms.Label
        Me.cboCaraBayar = New System.Windows.Forms.ComboBox
        Me.lblReff = New System.Windows.Forms.Label
        Me.txtReff_ID_Postpaid = New System.Windows.Forms.TextBox
        Me.btnNewReff_ID_Postpaid = New System.Windows.Forms.Button
        Me.btnTopup = New System.Windows.Forms.Button
        Me.RTBResponse = New System.Windows.Forms.RichTextBox
        Me.PanelTBS = New System.Windows.Forms.Panel
        Me.lblNo_Rek = New System.Windows.Forms.Label
        Me.txtNo_Rek = New System.Windows.Forms.TextBox
        Me.lblNama = New System.Windows.Forms.Label
        Me.txtNama = New System.Windows.Forms.TextBox
        Me.lblNo_ID = New System.Windows.Forms.Label
        Me.txtNo_ID = New System.Windows.Forms.TextBox
        Me.lblNo_Identitas = New System.Windows.Forms.Label
        Me.txtNo_Identitas = New System.Windows.Forms.TextBox
        Me.lblAlamat = New System.Windows.Forms.Label
        Me.txtAlamat = New System.Windows.Forms.TextBox
        Me.lblKota = New System.Windows.Forms.Label
        Me.txtKota = New System.Windows.Forms.TextBox
        Me.lblProv = New System.Windows.Forms.Label
        Me.txtProv = New System.Windows.Forms.TextBox
        Me.lblSaldo_Lalu = New System.Windows.Forms.Label
        Me.txtSaldo_Lalu = New System.Windows.Forms.TextBox
        Me.lblPekerjaan = New System.Windows.Forms.Label
        Me.txtPekerjaan = New System.Windows.Forms.TextBox
        Me.lblTelp = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.lblTempat_L = New System.Windows.Forms.Label
        Me.txtTempat_L = New System.Windows.Forms.TextBox
        Me.lblTanggal_L = New System.Windows.Forms.Label
        Me.txtTanggal_L = New System.Windows.Forms.MaskedTextBox
        Me.lblAgama = New System.Windows.Forms.Label
        Me.txtAgama = New System.Windows.Forms.TextBox
        Me.lblSex = New System.Windows.Forms.Label
        Me.txtSex = New System.Windows.Forms.TextBox
        Me.lblNo_Trx = New System.Windows.Forms.Label
        Me.txtNo_Trx = New System.Windows.Forms.TextBox
        Me.lblSaldo = New System.Windows.Forms.Label
        Me.txtSaldo = New System.Windows.Forms.TextBox
        Me.btnCari = New System.Windows.Forms.Button
        Me.btnCheckBalance = New System.Windows.Forms.Button
        Me.btnPriceList = New System.Windows.Forms.Button
        Me.btnReload = New System.Windows.Forms.Button
        Me.btnCek = New System.Windows.Forms.Button
        Me.btnPay = New System.Windows.Forms.Button
        Me.btnListTransaksi = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpenWeb = New System.Windows.Forms.Button
        Me.btnWebAPI = New System.Windows.Forms.Button
        Me.TimerCekStatus = New System.Windows.Forms.Timer(Me.components)
        Me.PanelTBS.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrabayar
        '
        Me.btnPrabayar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrabayar.Location = New System.Drawing.Point(12, 10)
        Me.btnPrabayar.Name = "btnPrabayar"
        Me.btnPrabayar.Size = New System.Drawing.Size(95, 30)
        Me.btnPrabayar.TabIndex = 0
        Me.btnPrabayar.Text = "Prabayar"
        Me.btnPrabayar.UseVisualStyleBackColor = True
        '
        'btnPulsaData
        '
        Me.btnPulsaData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPulsaData.Location = New System.Drawing.Point(110, 10)
        Me.btnPulsaData.Name = "btnPulsaData"
        Me.btnPulsaData.Size = New System.Drawing.Size(95, 30)
        Me.btnPulsaData.TabIndex = 1
        Me.btnPulsaData.Text = "Pulsa/Data"
        Me.btnPulsaData.UseVisualStyleBackColor = True
        '
        'btnPascaBayar
        '
        Me.btnPascaBayar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPascaBayar.Location = New System.Drawing.Point(208, 10)
        Me.btnPascaBayar.Name = "btnPascaBayar"
        Me.btnPascaBayar.Size = New System.Drawing.Size(95, 30)
        Me.btnPascaBayar.TabIndex = 2
        Me.btnPascaBayar.Text = "Pasca Bayar"
        Me.btnPascaBayar.UseVisualStyleBackColor = True
        '
        'btnInternetTV
        '
        Me.btnInternetTV.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInternetTV.Location = New System.Drawing.Point(306, 10)
        Me.btnInternetTV.Name = "btnInternetTV"
        Me.btnInternetTV.Size = New System.Drawing.Size(95, 30)
        Me.btnInternetTV.TabIndex = 3
        Me.btnInternetTV.Text = "Internet/TV"
        Me.btnInternetTV.UseVisualStyleBackColor = True
        '
        'btnFinance
        '
        Me.btnFinance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFinance.Location = New System.Drawing.Point(404, 10)
        Me.btnFinance.Name = "btnFinance"
        Me.btnFinance.Size = New System.Drawing.Size(95, 30)
        Me.btnFinance.TabIndex = 4
        Me.btnFinance.Text = "Finance"
        Me.btnFinance.UseVisualStyleBackColor = True
        '
        'btnPDAM
        '
        Me.btnPDAM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPDAM.Location = New System.Drawing.Point(502, 10)
        Me.btnPDAM.Name = "btnPDAM"
        Me.btnPDAM.Size = New System.Drawing.Size(95, 30)
        Me.btnPDAM.TabIndex = 5
        Me.btnPDAM.Text = "PDAM"
        Me.btnPDAM.UseVisualStyleBackColor = True
        '
        'btnPBB
        '
        Me.btnPBB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPBB.Location = New System.Drawing.Point(600, 10)
        Me.btnPBB.Name = "btnPBB"
        Me.btnPBB.Size = New System.Drawing.Size(95, 30)
        Me.btnPBB.TabIndex = 6
        Me.btnPBB.Text = "PBB"
        Me.btnPBB.UseVisualStyleBackColor = True
        '
        'lblTipe
        '
        Me.lblTipe.AutoSize = True
        Me.lblTipe.Location = New System.Drawing.Point(12, 58)
        Me.lblTipe.Name = "lblTipe"
        Me.lblTipe.TabIndex = 7
        Me.lblTipe.Text = "Jenis"
        '
        'cboTipe
        '
        Me.cboTipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipe.Location = New System.Drawing.Point(110, 55)
        Me.cboTipe.Name = "cboTipe"
        Me.cboTipe.Size = New System.Drawing.Size(210, 21)
        Me.cboTipe.TabIndex = 8
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 88)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.TabIndex = 9
        Me.lblPhone.Text = "No. HP"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(110, 85)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(210, 21)
        Me.txtNumber.TabIndex = 10
        '
        'lblKodePulsa
        '
        Me.lblKodePulsa.AutoSize = True
        Me.lblKodePulsa.Location = New System.Drawing.Point(12, 118)
        Me.lblKodePulsa.Name = "lblKodePulsa"
        Me.lblKodePulsa.TabIndex = 11
        Me.lblKodePulsa.Text = "Kode Pulsa"
        '
        'txtKodePulsa
        '
        Me.txtKodePulsa.Location = New System.Drawing.Point(110, 115)
        Me.txtKodePulsa.Name = "txtKodePulsa"
        Me.txtKodePulsa.Size = New System.Drawing.Size(210, 21)
        Me.txtKodePulsa.TabIndex = 12
        '
        'lblHarga
        '
        Me.lblHarga.AutoSize = True
        Me.lblHarga.Location = New System.Drawing.Point(12, 148)
        Me.lblHarga.Name = "lblHarga"
        Me.lblHarga.TabIndex = 13
        Me.lblHarga.Text = "Harga"
        '
        'txtHarga
        '
        Me.txtHarga.ReadOnly = True
        Me.txtHarga.Location = New System.Drawing.Point(110, 145)
        Me.txtHarga.Name = "txtHarga"
        Me.txtHarga.Size = New System.Drawing.Size(210, 21)
        Me.txtHarga.TabIndex = 14
        '
        'lblHPP
        '
        Me.lblHPP.AutoSize = True
        Me.lblHPP.Location = New System.Drawing.Point(12, 178)
        Me.lblHPP.Name = "lblHPP"
        Me.lblHPP.TabIndex = 15
        Me.lblHPP.Text = "HPP"
        '
        'txtHPP
        '
        Me.txtHPP.ReadOnly = True
        Me.txtHPP.Location = New System.Drawing.Point(110, 175)
        Me.txtHPP.Name = "txtHPP"
        Me.txtHPP.Size = New System.Drawing.Size(210, 21)
        Me.txtHPP.TabIndex = 16
        '
        'lblCaraBayar
        '
        Me.lblCaraBayar.AutoSize = True
        Me.lblCaraBayar.Location = New System.Drawing.Point(12, 208)
        Me.lblCaraBayar.Name = "lblCaraBayar"
        Me.lblCaraBayar.TabIndex = 17
        Me.lblCaraBayar.Text = "Cara Bayar"
        '
        'cboCaraBayar
        '
        Me.cboCaraBayar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCaraBayar.Location = New System.Drawing.Point(110, 205)
        Me.cboCaraBayar.Name = "cboCaraBayar"
        Me.cboCaraBayar.Size = New System.Drawing.Size(210, 21)
        Me.cboCaraBayar.TabIndex = 18
        '
        'lblReff
        '
        Me.lblReff.AutoSize = True
        Me.lblReff.Location = New System.Drawing.Point(12, 238)
        Me.lblReff.Name = "lblReff"
        Me.lblReff.TabIndex = 19
        Me.lblReff.Text = "Ref ID Pasca"
        '
        'txtReff_ID_Postpaid
        '
        Me.txtReff_ID_Postpaid.ReadOnly = True
        Me.txtReff_ID_Postpaid.Location = New System.Drawing.Point(110, 235)
        Me.txtReff_ID_Postpaid.Name = "txtReff_ID_Postpaid"
        Me.txtReff_ID_Postpaid.Size = New System.Drawing.Size(150, 21)
        Me.txtReff_ID_Postpaid.TabIndex = 20
        '
        'btnNewReff_ID_Postpaid
        '
        Me.btnNewReff_ID_Postpaid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewReff_ID_Postpaid.Location = New System.Drawing.Point(265, 234)
        Me.btnNewReff_ID_Postpaid.Name = "btnNewReff_ID_Postpaid"
        Me.btnNewReff_ID_Postpaid.Size = New System.Drawing.Size(55, 23)
        Me.btnNewReff_ID_Postpaid.TabIndex = 21
        Me.btnNewReff_ID_Postpaid.Text = "Baru"
        Me.btnNewReff_ID_Postpaid.UseVisualStyleBackColor = True
        '
        'btnTopup
        '
        Me.btnTopup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTopup.Location = New System.Drawing.Point(110, 265)
        Me.btnTopup.Name = "btnTopup"
        Me.btnTopup.Size = New System.Drawing.Size(210, 32)
        Me.btnTopup.TabIndex = 22
        Me.btnTopup.Text = "Beli"
        Me.btnTopup.UseVisualStyleBackColor = True
        '
        'RTBResponse
        '
        Me.RTBResponse.ReadOnly = True
        Me.RTBResponse.Location = New System.Drawing.Point(345, 55)
        Me.RTBResponse.Name = "RTBResponse"
        Me.RTBResponse.Size = New System.Drawing.Size(543, 240)
        Me.RTBResponse.TabIndex = 23
        '
        'PanelTBS
        '
        Me.PanelTBS.Controls.Add(Me.lblNo_Rek)
        Me.PanelTBS.Controls.Add(Me.txtNo_Rek)
        Me.PanelTBS.Controls.Add(Me.lblNama)
        Me.PanelTBS.Controls.Add(Me.txtNama)
        Me.PanelTBS.Controls.Add(Me.lblNo_ID)
        Me.PanelTBS.Controls.Add(Me.txtNo_ID)
        Me.PanelTBS.Controls.Add(Me.lblNo_Identitas)
        Me.PanelTBS.Controls.Add(Me.txtNo_Identitas)
        Me.PanelTBS.Controls.Add(Me.lblAlamat)
        Me.PanelTBS.Controls.Add(Me.txtAlamat)
        Me.PanelTBS.Controls.Add(Me.lblKota)
        Me.PanelTBS.Controls.Add(Me.txtKota)
        Me.PanelTBS.Controls.Add(Me.lblProv)
        Me.PanelTBS.Controls.Add(Me.txtProv)
        Me.PanelTBS.Controls.Add(Me.lblSaldo_Lalu)
        Me.PanelTBS.Controls.Add(Me.txtSaldo_Lalu)
        Me.PanelTBS.Controls.Add(Me.lblPekerjaan)
        Me.PanelTBS.Controls.Add(Me.txtPekerjaan)
        Me.PanelTBS.Controls.Add(Me.lblTelp)
        Me.PanelTBS.Controls.Add(Me.txtPhone)
        Me.PanelTBS.Controls.Add(Me.lblTempat_L)
        Me.PanelTBS.Controls.Add(Me.txtTempat_L)
        Me.PanelTBS.Controls.Add(Me.lblTanggal_L)
        Me.PanelTBS.Controls.Add(Me.txtTanggal_L)
        Me.PanelTBS.Controls.Add(Me.lblAgama)
        Me.PanelTBS.Controls.Add(Me.txtAgama)
        Me.PanelTBS.Controls.Add(Me.lblSex)
        Me.PanelTBS.Controls.Add(Me.txtSex)
        Me.PanelTBS.Controls.Add(Me.lblNo_Trx)
        Me.PanelTBS.Controls.Add(Me.txtNo_Trx)
        Me.PanelTBS.Controls.Add(Me.lblSaldo)
        Me.PanelTBS.Controls.Add(Me.txtSaldo)
        Me.PanelTBS.Controls.Add(Me.btnCari)
        Me.PanelTBS.Visible = False
        Me.PanelTBS.Location = New System.Drawing.Point(345, 305)
        Me.PanelTBS.Name = "PanelTBS"
        Me.PanelTBS.Size = New System.Drawing.Size(543, 200)
        Me.PanelTBS.TabIndex = 24
        '
        'lblNo_Rek
        '
        Me.lblNo_Rek.AutoSize = True
        Me.lblNo_Rek.Location = New System.Drawing.Point(0, 6)
        Me.lblNo_Rek.Name = "lblNo_Rek"
        Me.lblNo_Rek.TabIndex = 0
        Me.lblNo_Rek.Text = "No. Rekening"
        '
        'txtNo_Rek
        '
        Me.txtNo_Rek.Location = New System.Drawing.Point(95, 3)
        Me.txtNo_Rek.Name = "txtNo_Rek"
        Me.txtNo_Rek.Size = New System.Drawing.Size(130, 20)
        Me.txtNo_Rek.TabIndex = 1
        '
        'lblNama
        '
        Me.lblNama.AutoSize = True
        Me.lblNama.Location = New System.Drawing.Point(0, 30)
        Me.lblNama.Name = "lblNama"
        Me.lblNama.TabIndex = 2
        Me.lblNama.Text = "Nama"
        '
        'txtNama
        '
        Me.txtNama.ReadOnly = True
        Me.txtNama.Location = New System.Drawing.Point(95, 27)
        Me.txtNama.Name = "txtNama"
        Me.txtNama.Size = New System.Drawing.Size(165, 20)
        Me.txtNama.TabIndex = 3
        '
        'lblNo_ID
        '
        Me.lblNo_ID.AutoSize = True
        Me.lblNo_ID.Location = New System.Drawing.Point(0, 54)
        Me.lblNo_ID.Name = "lblNo_ID"
        Me.lblNo_ID.TabIndex = 4
        Me.lblNo_ID.Text = "No. ID"
        '
        'txtNo_ID
        '
        Me.txtNo_ID.ReadOnly = True
        Me.txtNo_ID.Location = New System.Drawing.Point(95, 51)
        Me.txtNo_ID.Name = "txtNo_ID"
        Me.txtNo_ID.Size = New System.Drawing.Size(165, 20)
        Me.txtNo_ID.TabIndex = 5
        '
        'lblNo_Identitas
        '
        Me.lblNo_Identitas.AutoSize = True
        Me.lblNo_Identitas.Location = New System.Drawing.Point(0, 78)
        Me.lblNo_Identitas.Name = "lblNo_Identitas"
        Me.lblNo_Identitas.TabIndex = 6
        Me.lblNo_Identitas.Text = "No. Identitas"
        '
        'txtNo_Identitas
        '
        Me.txtNo_Identitas.ReadOnly = True
        Me.txtNo_Identitas.Location = New System.Drawing.Point(95, 75)
        Me.txtNo_Identitas.Name = "txtNo_Identitas"
        Me.txtNo_Identitas.Size = New System.Drawing.Size(165, 20)
        Me.txtNo_Identitas.TabIndex = 7
        '
        'lblAlamat
        '
        Me.lblAlamat.AutoSize = True
        Me.lblAlamat.Location = New System.Drawing.Point(0, 102)
        Me.lblAlamat.Name = "lblAlamat"
        Me.lblAlamat.TabIndex = 8
        Me.lblAlamat.Text = "Alamat"
        '
        'txtAlamat
        '
        Me.txtAlamat.ReadOnly = True
        Me.txtAlamat.Location = New System.Drawing.Point(95, 99)
        Me.txtAlamat.Name = "txtAlamat"
        Me.txtAlamat.Size = New System.Drawing.Size(165, 20)
        Me.txtAlamat.TabIndex = 9
        '
        'lblKota
        '
        Me.lblKota.AutoSize = True
        Me.lblKota.Location = New System.Drawing.Point(0, 126)
        Me.lblKota.Name = "lblKota"
        Me.lblKota.TabIndex = 10
        Me.lblKota.Text = "Kota"
        '
        'txtKota
        '
        Me.txtKota.ReadOnly = True
        Me.txtKota.Location = New System.Drawing.Point(95, 123)
        Me.txtKota.Name = "txtKota"
        Me.txtKota.Size = New System.Drawing.Size(165, 20)
        Me.txtKota.TabIndex = 11
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(0, 150)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.TabIndex = 12
        Me.lblProv.Text = "Provinsi"
        '
        'txtProv
        '
        Me.txtProv.ReadOnly = True
        Me.txtProv.Location = New System.Drawing.Point(95, 147)
        Me.txtProv.Name = "txtProv"
        Me.txtProv.Size = New System.Drawing.Size(165, 20)
        Me.txtProv.TabIndex = 13
        '
        'lblSaldo_Lalu
        '
        Me.lblSaldo_Lalu.AutoSize = True
        Me.lblSaldo_Lalu.Location = New System.Drawing.Point(0, 174)
        Me.lblSaldo_Lalu.Name = "lblSaldo_Lalu"
        Me.lblSaldo_Lalu.TabIndex = 14
        Me.lblSaldo_Lalu.Text = "Saldo"
        '
        'txtSaldo_Lalu
        '
        Me.txtSaldo_Lalu.ReadOnly = True
        Me.txtSaldo_Lalu.Location = New System.Drawing.Point(95, 171)
        Me.txtSaldo_Lalu.Name = "txtSaldo_Lalu"
        Me.txtSaldo_Lalu.Size = New System.Drawing.Size(165, 20)
        Me.txtSaldo_Lalu.TabIndex = 15
        '
        'lblPekerjaan
        '
        Me.lblPekerjaan.AutoSize = True
        Me.lblPekerjaan.Location = New System.Drawing.Point(275, 6)
        Me.lblPekerjaan.Name = "lblPekerjaan"
        Me.lblPekerjaan.TabIndex = 16
        Me.lblPekerjaan.Text = "Pekerjaan"
        '
        'txtPekerjaan
        '
        Me.txtPekerjaan.ReadOnly = True
        Me.txtPekerjaan.Location = New System.Drawing.Point(370, 3)
        Me.txtPekerjaan.Name = "txtPekerjaan"
        Me.txtPekerjaan.Size = New System.Drawing.Size(165, 20)
        Me.txtPekerjaan.TabIndex = 17
        '
        'lblTelp
        '
        Me.lblTelp.AutoSize = True
        Me.lblTelp.Location = New System.Drawing.Point(275, 30)
        Me.lblTelp.Name = "lblTelp"
        Me.lblTelp.TabIndex = 18
        Me.lblTelp.Text = "Telepon"
        '
        'txtPhone
        '
        Me.txtPhone.ReadOnly = True
        Me.txtPhone.Location = New System.Drawing.Point(370, 27)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(165, 20)
        Me.txtPhone.TabIndex = 19
        '
        'lblTempat_L
        '
        Me.lblTempat_L.AutoSize = True
        Me.lblTempat_L.Location = New System.Drawing.Point(275, 54)
        Me.lblTempat_L.Name = "lblTempat_L"
        Me.lblTempat_L.TabIndex = 20
        Me.lblTempat_L.Text = "Tempat Lahir"
        '
        'txtTempat_L
        '
        Me.txtTempat_L.ReadOnly = True
        Me.txtTempat_L.Location = New System.Drawing.Point(370, 51)
        Me.txtTempat_L.Name = "txtTempat_L"
        Me.txtTempat_L.Size = New System.Drawing.Size(165, 20)
        Me.txtTempat_L.TabIndex = 21
        '
        'lblTanggal_L
        '
        Me.lblTanggal_L.AutoSize = True
        Me.lblTanggal_L.Location = New System.Drawing.Point(275, 78)
        Me.lblTanggal_L.Name = "lblTanggal_L"
        Me.lblTanggal_L.TabIndex = 22
        Me.lblTanggal_L.Text = "Tanggal Lahir"
        '
        'txtTanggal_L
        '
        Me.txtTanggal_L.ReadOnly = True
        Me.txtTanggal_L.Location = New System.Drawing.Point(370, 75)
        Me.txtTanggal_L.Name = "txtTanggal_L"
        Me.txtTanggal_L.Size = New System.Drawing.Size(165, 20)
        Me.txtTanggal_L.TabIndex = 23
        '
        'lblAgama
        '
        Me.lblAgama.AutoSize = True
        Me.lblAgama.Location = New System.Drawing.Point(275, 102)
        Me.lblAgama.Name = "lblAgama"
        Me.lblAgama.TabIndex = 24
        Me.lblAgama.Text = "Agama"
        '
        'txtAgama
        '
        Me.txtAgama.ReadOnly = True
        Me.txtAgama.Location = New System.Drawing.Point(370, 99)
        Me.txtAgama.Name = "txtAgama"
        Me.txtAgama.Size = New System.Drawing.Size(165, 20)
        Me.txtAgama.TabIndex = 25
        '
        'lblSex
        '
        Me.lblSex.AutoSize = True
        Me.lblSex.Location = New System.Drawing.Point(275, 126)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.TabIndex = 26
        Me.lblSex.Text = "Jenis Kelamin"
        '
        'txtSex
        '
        Me.txtSex.ReadOnly = True
        Me.txtSex.Location = New System.Drawing.Point(370, 123)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(165, 20)
        Me.txtSex.TabIndex = 27
        '
        'lblNo_Trx
        '
        Me.lblNo_Trx.AutoSize = True
        Me.lblNo_Trx.Location = New System.Drawing.Point(275, 150)
        Me.lblNo_Trx.Name = "lblNo_Trx"
        Me.lblNo_Trx.TabIndex = 28
        Me.lblNo_Trx.Text = "No. Transaksi"
        '
        'txtNo_Trx
        '
        Me.txtNo_Trx.ReadOnly = True
        Me.txtNo_Trx.Location = New System.Drawing.Point(370, 147)
        Me.txtNo_Trx.Name = "txtNo_Trx"
        Me.txtNo_Trx.Size = New System.Drawing.Size(165, 20)
        Me.txtNo_Trx.TabIndex = 29
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Location = New System.Drawing.Point(275, 174)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.TabIndex = 30
        Me.lblSaldo.Text = "Sisa Saldo"
        '
        'txtSaldo
        '
        Me.txtSaldo.ReadOnly = True
        Me.txtSaldo.Location = New System.Drawing.Point(370, 171)
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.Size = New System.Drawing.Size(165, 20)
        Me.txtSaldo.TabIndex = 31
        '
        'btnCari
        '
        Me.btnCari.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCari.Location = New System.Drawing.Point(230, 2)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(30, 22)
        Me.btnCari.TabIndex = 32
        Me.btnCari.Text = "..."
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'btnCheckBalance
        '
        Me.btnCheckBalance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCheckBalance.Location = New System.Drawing.Point(12, 515)
        Me.btnCheckBalance.Name = "btnCheckBalance"
        Me.btnCheckBalance.Size = New System.Drawing.Size(95, 30)
        Me.btnCheckBalance.TabIndex = 25
        Me.btnCheckBalance.Text = "Saldo Deposit"
        Me.btnCheckBalance.UseVisualStyleBackColor = True
        '
        'btnPriceList
        '
        Me.btnPriceList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPriceList.Location = New System.Drawing.Point(110, 515)
        Me.btnPriceList.Name = "btnPriceList"
        Me.btnPriceList.Size = New System.Drawing.Size(95, 30)
        Me.btnPriceList.TabIndex = 26
        Me.btnPriceList.Text = "Daftar Harga"
        Me.btnPriceList.UseVisualStyleBackColor = True
        '
        'btnReload
        '
        Me.btnReload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReload.Location = New System.Drawing.Point(208, 515)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(95, 30)
        Me.btnReload.TabIndex = 27
        Me.btnReload.Text = "Muat Harga"
        Me.btnReload.UseVisualStyleBackColor = True
        '
        'btnCek
        '
        Me.btnCek.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCek.Location = New System.Drawing.Point(306, 515)
        Me.btnCek.Name = "btnCek"
        Me.btnCek.Size = New System.Drawing.Size(95, 30)
        Me.btnCek.TabIndex = 28
        Me.btnCek.Text = "Cek Prabayar"
        Me.btnCek.UseVisualStyleBackColor = True
        '
        'btnPay
        '
        Me.btnPay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPay.Location = New System.Drawing.Point(404, 515)
        Me.btnPay.Name = "btnPay"
        Me.btnPay.Size = New System.Drawing.Size(95, 30)
        Me.btnPay.TabIndex = 29
        Me.btnPay.Text = "Bayar Tagihan"
        Me.btnPay.UseVisualStyleBackColor = True
        '
        'btnListTransaksi
        '
        Me.btnListTransaksi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListTransaksi.Location = New System.Drawing.Point(502, 515)
        Me.btnListTransaksi.Name = "btnListTransaksi"
        Me.btnListTransaksi.Size = New System.Drawing.Size(95, 30)
        Me.btnListTransaksi.TabIndex = 30
        Me.btnListTransaksi.Text = "Daftar Transaksi"
        Me.btnListTransaksi.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.Location = New System.Drawing.Point(600, 515)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(95, 30)
        Me.btnNew.TabIndex = 31
        Me.btnNew.Text = "Baru"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnOpenWeb
        '
        Me.btnOpenWeb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenWeb.Location = New System.Drawing.Point(698, 515)
        Me.btnOpenWeb.Name = "btnOpenWeb"
        Me.btnOpenWeb.Size = New System.Drawing.Size(95, 30)
        Me.btnOpenWeb.TabIndex = 32
        Me.btnOpenWeb.Text = "Web"
        Me.btnOpenWeb.UseVisualStyleBackColor = True
        '
        'btnWebAPI
        '
        Me.btnWebAPI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWebAPI.Location = New System.Drawing.Point(796, 515)
        Me.btnWebAPI.Name = "btnWebAPI"
        Me.btnWebAPI.Size = New System.Drawing.Size(95, 30)
        Me.btnWebAPI.TabIndex = 33
        Me.btnWebAPI.Text = "Web API"
        Me.btnWebAPI.UseVisualStyleBackColor = True
        '
        'TimerCekStatus
        '
        Me.TimerCekStatus.Interval = 10000
        '
        'MoPul
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 555)
        Me.Controls.Add(Me.btnPrabayar)
        Me.Controls.Add(Me.btnPulsaData)
        Me.Controls.Add(Me.btnPascaBayar)
        Me.Controls.Add(Me.btnInternetTV)
        Me.Controls.Add(Me.btnFinance)
        Me.Controls.Add(Me.btnPDAM)
        Me.Controls.Add(Me.btnPBB)
        Me.Controls.Add(Me.lblTipe)
        Me.Controls.Add(Me.cboTipe)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblKodePulsa)
        Me.Controls.Add(Me.txtKodePulsa)
        Me.Controls.Add(Me.lblHarga)
        Me.Controls.Add(Me.txtHarga)
        Me.Controls.Add(Me.lblHPP)
        Me.Controls.Add(Me.txtHPP)
        Me.Controls.Add(Me.lblCaraBayar)
        Me.Controls.Add(Me.cboCaraBayar)
        Me.Controls.Add(Me.lblReff)
        Me.Controls.Add(Me.txtReff_ID_Postpaid)
        Me.Controls.Add(Me.btnNewReff_ID_Postpaid)
        Me.Controls.Add(Me.btnTopup)
        Me.Controls.Add(Me.RTBResponse)
        Me.Controls.Add(Me.PanelTBS)
        Me.Controls.Add(Me.btnCheckBalance)
        Me.Controls.Add(Me.btnPriceList)
        Me.Controls.Add(Me.btnReload)
        Me.Controls.Add(Me.btnCek)
        Me.Controls.Add(Me.btnPay)
        Me.Controls.Add(Me.btnListTransaksi)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpenWeb)
        Me.Controls.Add(Me.btnWebAPI)
        Me.Name = "MoPul"
        Me.Text = "PPOB"
        Me.PanelTBS.ResumeLayout(False)
        Me.PanelTBS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPulsaData As System.Windows.Forms.Button
    Friend WithEvents btnPascaBayar As System.Windows.Forms.Button
    Friend WithEvents btnInternetTV As System.Windows.Forms.Button
    Friend WithEvents btnFinance As System.Windows.Forms.Button
    Friend WithEvents btnPDAM As System.Windows.Forms.Button
    Friend WithEvents btnPBB As System.Windows.Forms.Button
    Friend WithEvents lblTipe As System.Windows.Forms.Label
    Friend WithEvents lblHarga As System.Windows.Forms.Label
    Friend WithEvents lblHPP As System.Windows.Forms.Label
    Friend WithEvents lblCaraBayar As System.Windows.Forms.Label
    Friend WithEvents lblReff As System.Windows.Forms.Label
    Friend WithEvents btnNewReff_ID_Postpaid As System.Windows.Forms.Button
    Friend WithEvents lblNo_Rek As System.Windows.Forms.Label
    Friend WithEvents lblNama As System.Windows.Forms.Label
    Friend WithEvents lblNo_ID As System.Windows.Forms.Label
    Friend WithEvents lblNo_Identitas As System.Windows.Forms.Label
    Friend WithEvents lblAlamat As System.Windows.Forms.Label
    Friend WithEvents lblKota As System.Windows.Forms.Label
    Friend WithEvents lblProv As System.Windows.Forms.Label
    Friend WithEvents lblSaldo_Lalu As System.Windows.Forms.Label
    Friend WithEvents lblPekerjaan As System.Windows.Forms.Label
    Friend WithEvents lblTelp As System.Windows.Forms.Label
    Friend WithEvents lblTempat_L As System.Windows.Forms.Label
    Friend WithEvents lblTanggal_L As System.Windows.Forms.Label
    Friend WithEvents lblAgama As System.Windows.Forms.Label
    Friend WithEvents lblSex As System.Windows.Forms.Label
    Friend WithEvents lblNo_Trx As System.Windows.Forms.Label
    Friend WithEvents lblSaldo As System.Windows.Forms.Label
    Friend WithEvents btnCheckBalance As System.Windows.Forms.Button
    Friend WithEvents btnPriceList As System.Windows.Forms.Button
    Friend WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents btnCek As System.Windows.Forms.Button
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents btnListTransaksi As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpenWeb As System.Windows.Forms.Button
    Friend WithEvents btnWebAPI As System.Windows.Forms.Button
End Class
