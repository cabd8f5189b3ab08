<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Administrasi_Kredit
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNo_Reg = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtTanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNo_ID = New System.Windows.Forms.TextBox()
        Me.btnCari = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNama = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboJenis = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPinjaman = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBunga = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtJW = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtJaminan = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtKeterangan = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAdm = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMaterai = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTab_Wajib = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNotaris = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAsuransi = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dtRealisasi = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboSektor = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAlokasi = New System.Windows.Forms.TextBox()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnBatal = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.ContextCetak = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPermohonan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPerjanjian = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPerjanjianJaminan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPengakuanHutang = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKuasaMenjual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPersetujuan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJaminanKuasa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFEO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSerahTerima = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLainLain = New System.Windows.Forms.ToolStripMenuItem()
        Me.DG = New System.Windows.Forms.DataGridView()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "No. Registrasi"
        '
        'txtNo_Reg
        '
        Me.txtNo_Reg.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNo_Reg.Location = New System.Drawing.Point(130, 12)
        Me.txtNo_Reg.Name = "txtNo_Reg"
        Me.txtNo_Reg.Size = New System.Drawing.Size(150, 25)
        Me.txtNo_Reg.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tanggal"
        '
        'dtTanggal
        '
        Me.dtTanggal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtTanggal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtTanggal.Location = New System.Drawing.Point(130, 43)
        Me.dtTanggal.Name = "dtTanggal"
        Me.dtTanggal.Size = New System.Drawing.Size(150, 25)
        Me.dtTanggal.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "ID Nasabah"
        '
        'txtNo_ID
        '
        Me.txtNo_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNo_ID.Location = New System.Drawing.Point(130, 74)
        Me.txtNo_ID.Name = "txtNo_ID"
        Me.txtNo_ID.Size = New System.Drawing.Size(120, 25)
        Me.txtNo_ID.TabIndex = 5
        '
        'btnCari
        '
        Me.btnCari.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCari.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCari.Location = New System.Drawing.Point(256, 73)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(60, 27)
        Me.btnCari.TabIndex = 6
        Me.btnCari.Text = "&Cari"
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Location = New System.Drawing.Point(320, 73)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(60, 27)
        Me.btnNew.TabIndex = 7
        Me.btnNew.Text = "Baru"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Nama"
        '
        'txtNama
        '
        Me.txtNama.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNama.Location = New System.Drawing.Point(130, 105)
        Me.txtNama.Name = "txtNama"
        Me.txtNama.ReadOnly = True
        Me.txtNama.Size = New System.Drawing.Size(250, 25)
        Me.txtNama.TabIndex = 9
        Me.txtNama.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Jenis Kredit"
        '
        'cboJenis
        '
        Me.cboJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJenis.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboJenis.Location = New System.Drawing.Point(130, 136)
        Me.cboJenis.Name = "cboJenis"
        Me.cboJenis.Size = New System.Drawing.Size(150, 25)
        Me.cboJenis.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Pinjaman"
        '
        'txtPinjaman
        '
        Me.txtPinjaman.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPinjaman.Location = New System.Drawing.Point(130, 167)
        Me.txtPinjaman.Name = "txtPinjaman"
        Me.txtPinjaman.Size = New System.Drawing.Size(150, 25)
        Me.txtPinjaman.TabIndex = 13
        Me.txtPinjaman.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 201)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Suku Bunga (%)"
        '
        'txtBunga
        '
        Me.txtBunga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBunga.Location = New System.Drawing.Point(130, 198)
        Me.txtBunga.Name = "txtBunga"
        Me.txtBunga.Size = New System.Drawing.Size(80, 25)
        Me.txtBunga.TabIndex = 15
        Me.txtBunga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 232)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Jangka Waktu"
        '
        'txtJW
        '
        Me.txtJW.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJW.Location = New System.Drawing.Point(130, 229)
        Me.txtJW.Name = "txtJW"
        Me.txtJW.Size = New System.Drawing.Size(80, 25)
        Me.txtJW.TabIndex = 17
        Me.txtJW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 263)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Jaminan"
        '
        'txtJaminan
        '
        Me.txtJaminan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJaminan.Location = New System.Drawing.Point(130, 260)
        Me.txtJaminan.Name = "txtJaminan"
        Me.txtJaminan.Size = New System.Drawing.Size(250, 25)
        Me.txtJaminan.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Keterangan"
        '
        'txtKeterangan
        '
        Me.txtKeterangan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeterangan.Location = New System.Drawing.Point(130, 291)
        Me.txtKeterangan.Name = "txtKeterangan"
        Me.txtKeterangan.Size = New System.Drawing.Size(250, 25)
        Me.txtKeterangan.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(420, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Administrasi"
        '
        'txtAdm
        '
        Me.txtAdm.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdm.Location = New System.Drawing.Point(530, 12)
        Me.txtAdm.Name = "txtAdm"
        Me.txtAdm.Size = New System.Drawing.Size(130, 25)
        Me.txtAdm.TabIndex = 23
        Me.txtAdm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(420, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Materai"
        '
        'txtMaterai
        '
        Me.txtMaterai.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterai.Location = New System.Drawing.Point(530, 43)
        Me.txtMaterai.Name = "txtMaterai"
        Me.txtMaterai.Size = New System.Drawing.Size(130, 25)
        Me.txtMaterai.TabIndex = 25
        Me.txtMaterai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(420, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Tabungan Wajib"
        '
        'txtTab_Wajib
        '
        Me.txtTab_Wajib.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab_Wajib.Location = New System.Drawing.Point(530, 74)
        Me.txtTab_Wajib.Name = "txtTab_Wajib"
        Me.txtTab_Wajib.Size = New System.Drawing.Size(130, 25)
        Me.txtTab_Wajib.TabIndex = 27
        Me.txtTab_Wajib.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(420, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Notaris"
        '
        'txtNotaris
        '
        Me.txtNotaris.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotaris.Location = New System.Drawing.Point(530, 105)
        Me.txtNotaris.Name = "txtNotaris"
        Me.txtNotaris.Size = New System.Drawing.Size(130, 25)
        Me.txtNotaris.TabIndex = 29
        Me.txtNotaris.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(420, 139)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Asuransi"
        '
        'txtAsuransi
        '
        Me.txtAsuransi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsuransi.Location = New System.Drawing.Point(530, 136)
        Me.txtAsuransi.Name = "txtAsuransi"
        Me.txtAsuransi.Size = New System.Drawing.Size(130, 25)
        Me.txtAsuransi.TabIndex = 31
        Me.txtAsuransi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(420, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Tgl. Realisasi"
        '
        'dtRealisasi
        '
        Me.dtRealisasi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtRealisasi.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtRealisasi.Location = New System.Drawing.Point(530, 167)
        Me.dtRealisasi.Name = "dtRealisasi"
        Me.dtRealisasi.Size = New System.Drawing.Size(150, 25)
        Me.dtRealisasi.TabIndex = 33
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(420, 201)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Sektor"
        '
        'cboSektor
        '
        Me.cboSektor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSektor.Location = New System.Drawing.Point(530, 198)
        Me.cboSektor.Name = "cboSektor"
        Me.cboSektor.Size = New System.Drawing.Size(150, 25)
        Me.cboSektor.TabIndex = 35
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(420, 232)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Alokasi"
        '
        'txtAlokasi
        '
        Me.txtAlokasi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlokasi.Location = New System.Drawing.Point(530, 229)
        Me.txtAlokasi.Name = "txtAlokasi"
        Me.txtAlokasi.Size = New System.Drawing.Size(150, 25)
        Me.txtAlokasi.TabIndex = 37
        '
        'btnSimpan
        '
        Me.btnSimpan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSimpan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSimpan.Location = New System.Drawing.Point(420, 288)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(75, 27)
        Me.btnSimpan.TabIndex = 38
        Me.btnSimpan.Text = "&Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBatal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatal.Location = New System.Drawing.Point(500, 288)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(75, 27)
        Me.btnBatal.TabIndex = 39
        Me.btnBatal.Text = "&Batal"
        Me.btnBatal.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(580, 288)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 27)
        Me.btnPrint.TabIndex = 40
        Me.btnPrint.Text = "&Cetak"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutup.Location = New System.Drawing.Point(660, 288)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(75, 27)
        Me.btnTutup.TabIndex = 41
        Me.btnTutup.Text = "&Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'ContextCetak
        '
        Me.ContextCetak.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPermohonan, Me.mnuPerjanjian, Me.mnuPerjanjianJaminan, Me.mnuPengakuanHutang, Me.mnuKuasaMenjual, Me.mnuPersetujuan, Me.mnuJaminanKuasa, Me.mnuFEO, Me.mnuSerahTerima, Me.mnuLainLain})
        Me.ContextCetak.Name = "ContextCetak"
        Me.ContextCetak.Size = New System.Drawing.Size(260, 224)
        '
        'mnuPermohonan
        '
        Me.mnuPermohonan.Name = "mnuPermohonan"
        Me.mnuPermohonan.Size = New System.Drawing.Size(260, 22)
        Me.mnuPermohonan.Tag = "Permohonan Kredit"
        Me.mnuPermohonan.Text = "Surat Permohonan Kredit"
        '
        'mnuPerjanjian
        '
        Me.mnuPerjanjian.Name = "mnuPerjanjian"
        Me.mnuPerjanjian.Size = New System.Drawing.Size(260, 22)
        Me.mnuPerjanjian.Tag = "Perjanjian Kredit2"
        Me.mnuPerjanjian.Text = "Surat Perjanjian Kredit"
        '
        'mnuPerjanjianJaminan
        '
        Me.mnuPerjanjianJaminan.Name = "mnuPerjanjianJaminan"
        Me.mnuPerjanjianJaminan.Size = New System.Drawing.Size(260, 22)
        Me.mnuPerjanjianJaminan.Tag = "Perjanjian Jaminan2"
        Me.mnuPerjanjianJaminan.Text = "Surat Perjanjian Jaminan"
        '
        'mnuPengakuanHutang
        '
        Me.mnuPengakuanHutang.Name = "mnuPengakuanHutang"
        Me.mnuPengakuanHutang.Size = New System.Drawing.Size(260, 22)
        Me.mnuPengakuanHutang.Tag = "Pengakuan Hutang2"
        Me.mnuPengakuanHutang.Text = "Surat Pengakuan Hutang"
        '
        'mnuKuasaMenjual
        '
        Me.mnuKuasaMenjual.Name = "mnuKuasaMenjual"
        Me.mnuKuasaMenjual.Size = New System.Drawing.Size(260, 22)
        Me.mnuKuasaMenjual.Tag = "Kuasa Menjual2"
        Me.mnuKuasaMenjual.Text = "Surat Kuasa Menjual"
        '
        'mnuPersetujuan
        '
        Me.mnuPersetujuan.Name = "mnuPersetujuan"
        Me.mnuPersetujuan.Size = New System.Drawing.Size(260, 22)
        Me.mnuPersetujuan.Tag = "Surat Persetujuan dan Kuasa Menjual2"
        Me.mnuPersetujuan.Text = "Surat Persetujuan dan Kuasa Menjual"
        '
        'mnuJaminanKuasa
        '
        Me.mnuJaminanKuasa.Name = "mnuJaminanKuasa"
        Me.mnuJaminanKuasa.Size = New System.Drawing.Size(260, 22)
        Me.mnuJaminanKuasa.Tag = "Surat Jaminan / Kuasa2"
        Me.mnuJaminanKuasa.Text = "Surat Jaminan / Kuasa"
        '
        'mnuFEO
        '
        Me.mnuFEO.Name = "mnuFEO"
        Me.mnuFEO.Size = New System.Drawing.Size(260, 22)
        Me.mnuFEO.Tag = "FEO2"
        Me.mnuFEO.Text = "Syarat-Syarat FEO"
        '
        'mnuSerahTerima
        '
        Me.mnuSerahTerima.Name = "mnuSerahTerima"
        Me.mnuSerahTerima.Size = New System.Drawing.Size(260, 22)
        Me.mnuSerahTerima.Tag = "Bukti Serah Terima Jaminan2"
        Me.mnuSerahTerima.Text = "Bukti Serah Terima Jaminan"
        '
        'mnuLainLain
        '
        Me.mnuLainLain.Name = "mnuLainLain"
        Me.mnuLainLain.Size = New System.Drawing.Size(260, 22)
        Me.mnuLainLain.Tag = "Lain-Lain2"
        Me.mnuLainLain.Text = "Surat Lain-Lain"
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DG.Location = New System.Drawing.Point(0, 330)
        Me.DG.MultiSelect = False
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG.Size = New System.Drawing.Size(750, 200)
        Me.DG.TabIndex = 53
        '
        'Administrasi_Kredit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 530)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnBatal)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.txtAlokasi)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cboSektor)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.dtRealisasi)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtAsuransi)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtNotaris)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtTab_Wajib)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtMaterai)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtAdm)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtKeterangan)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtJaminan)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtJW)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtBunga)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPinjaman)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboJenis)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNama)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnCari)
        Me.Controls.Add(Me.txtNo_ID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtTanggal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNo_Reg)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "Administrasi_Kredit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrasi Kredit"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNo_Reg As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtTanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNo_ID As System.Windows.Forms.TextBox
    Friend WithEvents btnCari As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNama As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboJenis As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPinjaman As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBunga As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtJW As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtJaminan As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKeterangan As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAdm As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMaterai As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTab_Wajib As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNotaris As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAsuransi As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dtRealisasi As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboSektor As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtAlokasi As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnBatal As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents ContextCetak As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPermohonan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPerjanjian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPerjanjianJaminan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPengakuanHutang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKuasaMenjual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersetujuan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJaminanKuasa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFEO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSerahTerima As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLainLain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DG As System.Windows.Forms.DataGridView
End Class
