<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Conected_Account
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKas_ID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPiutang_Bulanan_ID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPiutang_Musiman_ID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPendapatan_YMH_Diterima_ID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPendapatan_Bunga_ID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPendapatan_Denda_ID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPendapatan_Adm_ID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTab_Wajib_ID = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSimpanan_S = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtByBunga_SS = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDeposito = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtBy_Bunga_Deposito = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtByStok_ID = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLabaDitahan_ID = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSP = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSW = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSS = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTBB = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtBunga_TBB = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtPRK = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBunga_PRK = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDenda_PRK = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtBunga_Giro = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtMaterai_ID = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtNotaris_ID = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAsuransi_ID = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtPajak_Bunga = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPPOB = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtPPPOB = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtBPDBali = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Kas"
        '
        'txtKas_ID
        '
        Me.txtKas_ID.Location = New System.Drawing.Point(212, 12)
        Me.txtKas_ID.Name = "txtKas_ID"
        Me.txtKas_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtKas_ID.TabIndex = 0
        Me.txtKas_ID.Tag = "Kas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Piutang Bulanan"
        '
        'txtPiutang_Bulanan_ID
        '
        Me.txtPiutang_Bulanan_ID.Location = New System.Drawing.Point(212, 38)
        Me.txtPiutang_Bulanan_ID.Name = "txtPiutang_Bulanan_ID"
        Me.txtPiutang_Bulanan_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPiutang_Bulanan_ID.TabIndex = 1
        Me.txtPiutang_Bulanan_ID.Tag = "Persediaan"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Piutang Musiman"
        '
        'txtPiutang_Musiman_ID
        '
        Me.txtPiutang_Musiman_ID.Location = New System.Drawing.Point(212, 64)
        Me.txtPiutang_Musiman_ID.Name = "txtPiutang_Musiman_ID"
        Me.txtPiutang_Musiman_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPiutang_Musiman_ID.TabIndex = 2
        Me.txtPiutang_Musiman_ID.Tag = "Piutang"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Pendapatan YMH Diterima"
        '
        'txtPendapatan_YMH_Diterima_ID
        '
        Me.txtPendapatan_YMH_Diterima_ID.Location = New System.Drawing.Point(212, 90)
        Me.txtPendapatan_YMH_Diterima_ID.Name = "txtPendapatan_YMH_Diterima_ID"
        Me.txtPendapatan_YMH_Diterima_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPendapatan_YMH_Diterima_ID.TabIndex = 3
        Me.txtPendapatan_YMH_Diterima_ID.Tag = "Hutang"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Pendapatan Bunga"
        '
        'txtPendapatan_Bunga_ID
        '
        Me.txtPendapatan_Bunga_ID.Location = New System.Drawing.Point(212, 116)
        Me.txtPendapatan_Bunga_ID.Name = "txtPendapatan_Bunga_ID"
        Me.txtPendapatan_Bunga_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPendapatan_Bunga_ID.TabIndex = 4
        Me.txtPendapatan_Bunga_ID.Tag = "Penjualan"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Pendapatan Denda"
        '
        'txtPendapatan_Denda_ID
        '
        Me.txtPendapatan_Denda_ID.Location = New System.Drawing.Point(212, 142)
        Me.txtPendapatan_Denda_ID.Name = "txtPendapatan_Denda_ID"
        Me.txtPendapatan_Denda_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPendapatan_Denda_ID.TabIndex = 5
        Me.txtPendapatan_Denda_ID.Tag = "HPP"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Pendapatan Administrasi"
        '
        'txtPendapatan_Adm_ID
        '
        Me.txtPendapatan_Adm_ID.Location = New System.Drawing.Point(212, 168)
        Me.txtPendapatan_Adm_ID.Name = "txtPendapatan_Adm_ID"
        Me.txtPendapatan_Adm_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtPendapatan_Adm_ID.TabIndex = 6
        Me.txtPendapatan_Adm_ID.Tag = "ByDisc"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Tabungan Wajib"
        '
        'txtTab_Wajib_ID
        '
        Me.txtTab_Wajib_ID.Location = New System.Drawing.Point(212, 194)
        Me.txtTab_Wajib_ID.Name = "txtTab_Wajib_ID"
        Me.txtTab_Wajib_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtTab_Wajib_ID.TabIndex = 7
        Me.txtTab_Wajib_ID.Tag = "PndDisc"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Simpanan Sukarela"
        '
        'txtSimpanan_S
        '
        Me.txtSimpanan_S.Location = New System.Drawing.Point(212, 220)
        Me.txtSimpanan_S.Name = "txtSimpanan_S"
        Me.txtSimpanan_S.Size = New System.Drawing.Size(120, 20)
        Me.txtSimpanan_S.TabIndex = 8
        Me.txtSimpanan_S.Tag = "ByRetur"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(12, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Biaya Bunga Simpanan Sukarela"
        '
        'txtByBunga_SS
        '
        Me.txtByBunga_SS.Location = New System.Drawing.Point(212, 246)
        Me.txtByBunga_SS.Name = "txtByBunga_SS"
        Me.txtByBunga_SS.Size = New System.Drawing.Size(120, 20)
        Me.txtByBunga_SS.TabIndex = 9
        Me.txtByBunga_SS.Tag = "PndHPP"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(12, 275)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Deposito"
        '
        'txtDeposito
        '
        Me.txtDeposito.Location = New System.Drawing.Point(212, 272)
        Me.txtDeposito.Name = "txtDeposito"
        Me.txtDeposito.Size = New System.Drawing.Size(120, 20)
        Me.txtDeposito.TabIndex = 10
        Me.txtDeposito.Tag = "ByHPP"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(12, 301)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Biaya Bunga Deposito"
        '
        'txtBy_Bunga_Deposito
        '
        Me.txtBy_Bunga_Deposito.Location = New System.Drawing.Point(212, 298)
        Me.txtBy_Bunga_Deposito.Name = "txtBy_Bunga_Deposito"
        Me.txtBy_Bunga_Deposito.Size = New System.Drawing.Size(120, 20)
        Me.txtBy_Bunga_Deposito.TabIndex = 11
        Me.txtBy_Bunga_Deposito.Tag = "PndStok"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(12, 327)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Biaya Stok"
        '
        'txtByStok_ID
        '
        Me.txtByStok_ID.Location = New System.Drawing.Point(212, 324)
        Me.txtByStok_ID.Name = "txtByStok_ID"
        Me.txtByStok_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtByStok_ID.TabIndex = 12
        Me.txtByStok_ID.Tag = "ByStok"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(12, 353)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Laba Ditahan"
        '
        'txtLabaDitahan_ID
        '
        Me.txtLabaDitahan_ID.Location = New System.Drawing.Point(212, 350)
        Me.txtLabaDitahan_ID.Name = "txtLabaDitahan_ID"
        Me.txtLabaDitahan_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtLabaDitahan_ID.TabIndex = 13
        Me.txtLabaDitahan_ID.Tag = "Laba Ditahan"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(12, 379)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Simpanan Pokok"
        '
        'txtSP
        '
        Me.txtSP.Location = New System.Drawing.Point(212, 376)
        Me.txtSP.Name = "txtSP"
        Me.txtSP.Size = New System.Drawing.Size(120, 20)
        Me.txtSP.TabIndex = 14
        Me.txtSP.Tag = "SP"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(392, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Simpanan Wajib"
        '
        'txtSW
        '
        Me.txtSW.Location = New System.Drawing.Point(592, 12)
        Me.txtSW.Name = "txtSW"
        Me.txtSW.Size = New System.Drawing.Size(120, 20)
        Me.txtSW.TabIndex = 15
        Me.txtSW.Tag = "SW"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(392, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Simpanan Sukarela Anggota"
        '
        'txtSS
        '
        Me.txtSS.Location = New System.Drawing.Point(592, 38)
        Me.txtSS.Name = "txtSS"
        Me.txtSS.Size = New System.Drawing.Size(120, 20)
        Me.txtSS.TabIndex = 16
        Me.txtSS.Tag = "SS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(392, 67)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Tabungan Berjangka"
        '
        'txtTBB
        '
        Me.txtTBB.Location = New System.Drawing.Point(592, 64)
        Me.txtTBB.Name = "txtTBB"
        Me.txtTBB.Size = New System.Drawing.Size(120, 20)
        Me.txtTBB.TabIndex = 17
        Me.txtTBB.Tag = "TBB"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(392, 93)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Biaya Bunga Tabungan Berjangka"
        '
        'txtBunga_TBB
        '
        Me.txtBunga_TBB.Location = New System.Drawing.Point(592, 90)
        Me.txtBunga_TBB.Name = "txtBunga_TBB"
        Me.txtBunga_TBB.Size = New System.Drawing.Size(120, 20)
        Me.txtBunga_TBB.TabIndex = 18
        Me.txtBunga_TBB.Tag = "Bunga_TBB"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(392, 119)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Rekening Koran"
        '
        'txtPRK
        '
        Me.txtPRK.Location = New System.Drawing.Point(592, 116)
        Me.txtPRK.Name = "txtPRK"
        Me.txtPRK.Size = New System.Drawing.Size(120, 20)
        Me.txtPRK.TabIndex = 19
        Me.txtPRK.Tag = "PRK"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(392, 145)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Pendapatan Bunga Rekening Koran"
        '
        'txtBunga_PRK
        '
        Me.txtBunga_PRK.Location = New System.Drawing.Point(592, 142)
        Me.txtBunga_PRK.Name = "txtBunga_PRK"
        Me.txtBunga_PRK.Size = New System.Drawing.Size(120, 20)
        Me.txtBunga_PRK.TabIndex = 20
        Me.txtBunga_PRK.Tag = "Bunga_PRK"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(392, 171)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Pendapatan Denda Rekening Koran"
        '
        'txtDenda_PRK
        '
        Me.txtDenda_PRK.Location = New System.Drawing.Point(592, 168)
        Me.txtDenda_PRK.Name = "txtDenda_PRK"
        Me.txtDenda_PRK.Size = New System.Drawing.Size(120, 20)
        Me.txtDenda_PRK.TabIndex = 21
        Me.txtDenda_PRK.Tag = "Denda_PRK"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(392, 197)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Biaya Bunga Giro"
        '
        'txtBunga_Giro
        '
        Me.txtBunga_Giro.Location = New System.Drawing.Point(592, 194)
        Me.txtBunga_Giro.Name = "txtBunga_Giro"
        Me.txtBunga_Giro.Size = New System.Drawing.Size(120, 20)
        Me.txtBunga_Giro.TabIndex = 22
        Me.txtBunga_Giro.Tag = "Bunga_Giro"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(392, 223)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Materai"
        '
        'txtMaterai_ID
        '
        Me.txtMaterai_ID.Location = New System.Drawing.Point(592, 220)
        Me.txtMaterai_ID.Name = "txtMaterai_ID"
        Me.txtMaterai_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtMaterai_ID.TabIndex = 23
        Me.txtMaterai_ID.Tag = "Materai"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(392, 249)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Notaris"
        '
        'txtNotaris_ID
        '
        Me.txtNotaris_ID.Location = New System.Drawing.Point(592, 246)
        Me.txtNotaris_ID.Name = "txtNotaris_ID"
        Me.txtNotaris_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtNotaris_ID.TabIndex = 24
        Me.txtNotaris_ID.Tag = "Notaris"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(392, 275)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Asuransi"
        '
        'txtAsuransi_ID
        '
        Me.txtAsuransi_ID.Location = New System.Drawing.Point(592, 272)
        Me.txtAsuransi_ID.Name = "txtAsuransi_ID"
        Me.txtAsuransi_ID.Size = New System.Drawing.Size(120, 20)
        Me.txtAsuransi_ID.TabIndex = 25
        Me.txtAsuransi_ID.Tag = "Asuransi"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(392, 301)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Pajak Bunga"
        '
        'txtPajak_Bunga
        '
        Me.txtPajak_Bunga.Location = New System.Drawing.Point(592, 298)
        Me.txtPajak_Bunga.Name = "txtPajak_Bunga"
        Me.txtPajak_Bunga.Size = New System.Drawing.Size(120, 20)
        Me.txtPajak_Bunga.TabIndex = 26
        Me.txtPajak_Bunga.Tag = "Pajak_Bunga"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(392, 327)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "PPOB"
        '
        'txtPPOB
        '
        Me.txtPPOB.Location = New System.Drawing.Point(592, 324)
        Me.txtPPOB.Name = "txtPPOB"
        Me.txtPPOB.Size = New System.Drawing.Size(120, 20)
        Me.txtPPOB.TabIndex = 27
        Me.txtPPOB.Tag = "PPOB"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(392, 353)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Pendapatan PPOB"
        '
        'txtPPPOB
        '
        Me.txtPPPOB.Location = New System.Drawing.Point(592, 350)
        Me.txtPPPOB.Name = "txtPPPOB"
        Me.txtPPPOB.Size = New System.Drawing.Size(120, 20)
        Me.txtPPPOB.TabIndex = 28
        Me.txtPPPOB.Tag = "PPPOB"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(392, 379)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Rekening BPD Bali"
        '
        'txtBPDBali
        '
        Me.txtBPDBali.Location = New System.Drawing.Point(592, 376)
        Me.txtBPDBali.Name = "txtBPDBali"
        Me.txtBPDBali.Size = New System.Drawing.Size(120, 20)
        Me.txtBPDBali.TabIndex = 29
        Me.txtBPDBali.Tag = "BPDBali"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(12, 415)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Tekan F5 pada kotak untuk mencari akun."
        '
        'btnSimpan
        '
        Me.btnSimpan.Location = New System.Drawing.Point(592, 410)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(75, 23)
        Me.btnSimpan.TabIndex = 30
        Me.btnSimpan.Text = "&Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Location = New System.Drawing.Point(673, 410)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(75, 23)
        Me.btnTutup.TabIndex = 31
        Me.btnTutup.Text = "T&utup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'Conected_Account
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 445)
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.txtBPDBali)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txtPPPOB)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.txtPPOB)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtPajak_Bunga)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtAsuransi_ID)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtNotaris_ID)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtMaterai_ID)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtBunga_Giro)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.txtDenda_PRK)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtBunga_PRK)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtPRK)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtBunga_TBB)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtTBB)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtSS)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtSW)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtSP)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtLabaDitahan_ID)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtByStok_ID)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtBy_Bunga_Deposito)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDeposito)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtByBunga_SS)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSimpanan_S)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtTab_Wajib_ID)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPendapatan_Adm_ID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPendapatan_Denda_ID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPendapatan_Bunga_ID)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPendapatan_YMH_Diterima_ID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPiutang_Musiman_ID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPiutang_Bulanan_ID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKas_ID)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Conected_Account"
        Me.Text = "Setup Penjurnalan Otomatis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKas_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPiutang_Bulanan_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPiutang_Musiman_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPendapatan_YMH_Diterima_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPendapatan_Bunga_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPendapatan_Denda_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPendapatan_Adm_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTab_Wajib_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSimpanan_S As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtByBunga_SS As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDeposito As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtBy_Bunga_Deposito As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtByStok_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtLabaDitahan_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSP As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtSW As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSS As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTBB As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtBunga_TBB As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPRK As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtBunga_PRK As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDenda_PRK As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtBunga_Giro As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtMaterai_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNotaris_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAsuransi_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtPajak_Bunga As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPPOB As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtPPPOB As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtBPDBali As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
