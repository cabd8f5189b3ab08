<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TBJ_Nasabah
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TBJ_Nasabah))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.cboPerpanjang = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboPBunga = New System.Windows.Forms.ComboBox
        Me.btnLayout = New System.Windows.Forms.Button
        Me.Chk_Lama = New System.Windows.Forms.CheckBox
        Me.btnCariTBS = New System.Windows.Forms.Button
        Me.txtTBS_Rek = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtJW = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtTanggal = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTax_Int = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtJurnal_ID = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.btnNew = New System.Windows.Forms.Button
        Me.txtNama = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnCari = New System.Windows.Forms.Button
        Me.txtNo_ID = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSimpanan = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnTutup = New System.Windows.Forms.Button
        Me.btnSimpan = New System.Windows.Forms.Button
        Me.btnBatal = New System.Windows.Forms.Button
        Me.txtBunga = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNo_Rek = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DetailNasabahKartuDepositoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuktiKasMasukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SyaratSuratPernyataanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox.SuspendLayout()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.cboPerpanjang)
        Me.GroupBox.Controls.Add(Me.Label11)
        Me.GroupBox.Controls.Add(Me.cboPBunga)
        Me.GroupBox.Controls.Add(Me.btnLayout)
        Me.GroupBox.Controls.Add(Me.Chk_Lama)
        Me.GroupBox.Controls.Add(Me.btnCariTBS)
        Me.GroupBox.Controls.Add(Me.txtTBS_Rek)
        Me.GroupBox.Controls.Add(Me.Label9)
        Me.GroupBox.Controls.Add(Me.btnPrint)
        Me.GroupBox.Controls.Add(Me.Label7)
        Me.GroupBox.Controls.Add(Me.txtJW)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Controls.Add(Me.Label4)
        Me.GroupBox.Controls.Add(Me.dtTanggal)
        Me.GroupBox.Controls.Add(Me.Label2)
        Me.GroupBox.Controls.Add(Me.txtTax_Int)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Controls.Add(Me.txtJurnal_ID)
        Me.GroupBox.Controls.Add(Me.Label20)
        Me.GroupBox.Controls.Add(Me.btnNew)
        Me.GroupBox.Controls.Add(Me.txtNama)
        Me.GroupBox.Controls.Add(Me.Label8)
        Me.GroupBox.Controls.Add(Me.btnCari)
        Me.GroupBox.Controls.Add(Me.txtNo_ID)
        Me.GroupBox.Controls.Add(Me.Label10)
        Me.GroupBox.Controls.Add(Me.txtSimpanan)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Controls.Add(Me.btnTutup)
        Me.GroupBox.Controls.Add(Me.btnSimpan)
        Me.GroupBox.Controls.Add(Me.btnBatal)
        Me.GroupBox.Controls.Add(Me.txtBunga)
        Me.GroupBox.Controls.Add(Me.Label6)
        Me.GroupBox.Controls.Add(Me.txtNo_Rek)
        Me.GroupBox.Controls.Add(Me.Label13)
        Me.GroupBox.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(517, 465)
        Me.GroupBox.TabIndex = 16
        Me.GroupBox.TabStop = False
        '
        'cboPerpanjang
        '
        Me.cboPerpanjang.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPerpanjang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPerpanjang.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPerpanjang.FormattingEnabled = True
        Me.cboPerpanjang.Location = New System.Drawing.Point(150, 199)
        Me.cboPerpanjang.Name = "cboPerpanjang"
        Me.cboPerpanjang.Size = New System.Drawing.Size(171, 25)
        Me.cboPerpanjang.TabIndex = 303
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label11.Location = New System.Drawing.Point(11, 202)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 17)
        Me.Label11.TabIndex = 302
        Me.Label11.Text = "Perpanjang Otomatis"
        '
        'cboPBunga
        '
        Me.cboPBunga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPBunga.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPBunga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPBunga.FormattingEnabled = True
        Me.cboPBunga.Location = New System.Drawing.Point(200, 106)
        Me.cboPBunga.Name = "cboPBunga"
        Me.cboPBunga.Size = New System.Drawing.Size(121, 25)
        Me.cboPBunga.TabIndex = 300
        '
        'btnLayout
        '
        Me.btnLayout.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnLayout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLayout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLayout.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLayout.ForeColor = System.Drawing.Color.Black
        Me.btnLayout.Image = CType(resources.GetObject("btnLayout.Image"), System.Drawing.Image)
        Me.btnLayout.Location = New System.Drawing.Point(310, 409)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(58, 39)
        Me.btnLayout.TabIndex = 299
        Me.btnLayout.Text = "Layout"
        Me.btnLayout.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLayout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLayout.UseMnemonic = False
        Me.btnLayout.UseVisualStyleBackColor = True
        '
        'Chk_Lama
        '
        Me.Chk_Lama.AutoSize = True
        Me.Chk_Lama.Location = New System.Drawing.Point(249, 18)
        Me.Chk_Lama.Name = "Chk_Lama"
        Me.Chk_Lama.Size = New System.Drawing.Size(78, 17)
        Me.Chk_Lama.TabIndex = 225
        Me.Chk_Lama.Text = "Data Lama"
        Me.Chk_Lama.UseVisualStyleBackColor = True
        '
        'btnCariTBS
        '
        Me.btnCariTBS.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCariTBS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCariTBS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCariTBS.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCariTBS.ForeColor = System.Drawing.Color.Black
        Me.btnCariTBS.Image = CType(resources.GetObject("btnCariTBS.Image"), System.Drawing.Image)
        Me.btnCariTBS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCariTBS.Location = New System.Drawing.Point(249, 261)
        Me.btnCariTBS.Name = "btnCariTBS"
        Me.btnCariTBS.Size = New System.Drawing.Size(60, 25)
        Me.btnCariTBS.TabIndex = 224
        Me.btnCariTBS.Text = "Cari"
        Me.btnCariTBS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCariTBS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCariTBS.UseVisualStyleBackColor = True
        '
        'txtTBS_Rek
        '
        Me.txtTBS_Rek.Enabled = False
        Me.txtTBS_Rek.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtTBS_Rek.Location = New System.Drawing.Point(150, 261)
        Me.txtTBS_Rek.Name = "txtTBS_Rek"
        Me.txtTBS_Rek.Size = New System.Drawing.Size(93, 25)
        Me.txtTBS_Rek.TabIndex = 222
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label9.Location = New System.Drawing.Point(6, 264)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(138, 57)
        Me.Label9.TabIndex = 223
        Me.Label9.Text = "No. Rekening Tabungan Sukarela" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(U/Bunga)"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Black
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(249, 409)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(55, 39)
        Me.btnPrint.TabIndex = 221
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPrint.UseMnemonic = False
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(204, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 17)
        Me.Label7.TabIndex = 199
        Me.Label7.Text = "Bulan"
        '
        'txtJW
        '
        Me.txtJW.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtJW.Location = New System.Drawing.Point(150, 168)
        Me.txtJW.Name = "txtJW"
        Me.txtJW.Size = New System.Drawing.Size(44, 25)
        Me.txtJW.TabIndex = 197
        Me.txtJW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(6, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 17)
        Me.Label5.TabIndex = 198
        Me.Label5.Text = "Jangka Waktu"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(6, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 17)
        Me.Label4.TabIndex = 196
        Me.Label4.Text = "Tanggal Penyimpanan"
        '
        'dtTanggal
        '
        Me.dtTanggal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtTanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTanggal.Location = New System.Drawing.Point(150, 137)
        Me.dtTanggal.Name = "dtTanggal"
        Me.dtTanggal.Size = New System.Drawing.Size(108, 25)
        Me.dtTanggal.TabIndex = 195
        Me.dtTanggal.Value = New Date(2012, 1, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(194, 320)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 17)
        Me.Label2.TabIndex = 194
        Me.Label2.Text = "% Per Bulan X Bunga"
        Me.Label2.Visible = False
        '
        'txtTax_Int
        '
        Me.txtTax_Int.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtTax_Int.Location = New System.Drawing.Point(150, 317)
        Me.txtTax_Int.Name = "txtTax_Int"
        Me.txtTax_Int.Size = New System.Drawing.Size(44, 25)
        Me.txtTax_Int.TabIndex = 192
        Me.txtTax_Int.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTax_Int.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(6, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 17)
        Me.Label3.TabIndex = 193
        Me.Label3.Text = "Pajak Bunga"
        Me.Label3.Visible = False
        '
        'txtJurnal_ID
        '
        Me.txtJurnal_ID.Enabled = False
        Me.txtJurnal_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtJurnal_ID.Location = New System.Drawing.Point(407, 13)
        Me.txtJurnal_ID.Name = "txtJurnal_ID"
        Me.txtJurnal_ID.Size = New System.Drawing.Size(93, 25)
        Me.txtJurnal_ID.TabIndex = 189
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label20.Location = New System.Drawing.Point(343, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 17)
        Me.Label20.TabIndex = 190
        Me.Label20.Text = "Jurnal ID"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.Black
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(313, 44)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 25)
        Me.btnNew.TabIndex = 188
        Me.btnNew.Text = "Baru"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'txtNama
        '
        Me.txtNama.Enabled = False
        Me.txtNama.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNama.Location = New System.Drawing.Point(150, 75)
        Me.txtNama.Name = "txtNama"
        Me.txtNama.Size = New System.Drawing.Size(350, 25)
        Me.txtNama.TabIndex = 173
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(6, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 17)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Nama Nasabah"
        '
        'btnCari
        '
        Me.btnCari.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCari.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCari.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCari.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCari.ForeColor = System.Drawing.Color.Black
        Me.btnCari.Image = CType(resources.GetObject("btnCari.Image"), System.Drawing.Image)
        Me.btnCari.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCari.Location = New System.Drawing.Point(249, 44)
        Me.btnCari.Name = "btnCari"
        Me.btnCari.Size = New System.Drawing.Size(60, 25)
        Me.btnCari.TabIndex = 170
        Me.btnCari.Text = "Cari"
        Me.btnCari.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCari.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCari.UseVisualStyleBackColor = True
        '
        'txtNo_ID
        '
        Me.txtNo_ID.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNo_ID.Location = New System.Drawing.Point(150, 44)
        Me.txtNo_ID.Name = "txtNo_ID"
        Me.txtNo_ID.Size = New System.Drawing.Size(93, 25)
        Me.txtNo_ID.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(6, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 17)
        Me.Label10.TabIndex = 169
        Me.Label10.Text = "ID. Nasabah"
        '
        'txtSimpanan
        '
        Me.txtSimpanan.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtSimpanan.Location = New System.Drawing.Point(150, 230)
        Me.txtSimpanan.Name = "txtSimpanan"
        Me.txtSimpanan.Size = New System.Drawing.Size(157, 25)
        Me.txtSimpanan.TabIndex = 4
        Me.txtSimpanan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(6, 233)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 17)
        Me.Label1.TabIndex = 155
        Me.Label1.Text = "Jumlah Simpanan"
        '
        'btnTutup
        '
        Me.btnTutup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTutup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutup.ForeColor = System.Drawing.Color.Black
        Me.btnTutup.Image = CType(resources.GetObject("btnTutup.Image"), System.Drawing.Image)
        Me.btnTutup.Location = New System.Drawing.Point(440, 409)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(60, 39)
        Me.btnTutup.TabIndex = 16
        Me.btnTutup.Text = "&Tutup"
        Me.btnTutup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTutup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'btnSimpan
        '
        Me.btnSimpan.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSimpan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSimpan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSimpan.Enabled = False
        Me.btnSimpan.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSimpan.ForeColor = System.Drawing.Color.Black
        Me.btnSimpan.Image = CType(resources.GetObject("btnSimpan.Image"), System.Drawing.Image)
        Me.btnSimpan.Location = New System.Drawing.Point(183, 409)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(60, 39)
        Me.btnSimpan.TabIndex = 13
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSimpan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBatal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnBatal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBatal.Enabled = False
        Me.btnBatal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatal.ForeColor = System.Drawing.Color.Black
        Me.btnBatal.Image = CType(resources.GetObject("btnBatal.Image"), System.Drawing.Image)
        Me.btnBatal.Location = New System.Drawing.Point(374, 409)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(60, 39)
        Me.btnBatal.TabIndex = 14
        Me.btnBatal.Text = "&Batal"
        Me.btnBatal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBatal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBatal.UseVisualStyleBackColor = True
        '
        'txtBunga
        '
        Me.txtBunga.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtBunga.Location = New System.Drawing.Point(150, 106)
        Me.txtBunga.Name = "txtBunga"
        Me.txtBunga.Size = New System.Drawing.Size(44, 25)
        Me.txtBunga.TabIndex = 2
        Me.txtBunga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(6, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 17)
        Me.Label6.TabIndex = 143
        Me.Label6.Text = "Suku Bunga"
        '
        'txtNo_Rek
        '
        Me.txtNo_Rek.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.txtNo_Rek.Location = New System.Drawing.Point(150, 13)
        Me.txtNo_Rek.Name = "txtNo_Rek"
        Me.txtNo_Rek.Size = New System.Drawing.Size(93, 25)
        Me.txtNo_Rek.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label13.Location = New System.Drawing.Point(6, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 17)
        Me.Label13.TabIndex = 141
        Me.Label13.Text = "No. Rekening"
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailNasabahKartuDepositoToolStripMenuItem, Me.BuktiKasMasukToolStripMenuItem, Me.SyaratSuratPernyataanToolStripMenuItem})
        Me.ContextMenu.Name = "ContextMenu"
        Me.ContextMenu.Size = New System.Drawing.Size(243, 70)
        '
        'DetailNasabahKartuDepositoToolStripMenuItem
        '
        Me.DetailNasabahKartuDepositoToolStripMenuItem.Image = CType(resources.GetObject("DetailNasabahKartuDepositoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DetailNasabahKartuDepositoToolStripMenuItem.Name = "DetailNasabahKartuDepositoToolStripMenuItem"
        Me.DetailNasabahKartuDepositoToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.DetailNasabahKartuDepositoToolStripMenuItem.Text = "Detail Nasabah (Kartu Deposito)"
        '
        'BuktiKasMasukToolStripMenuItem
        '
        Me.BuktiKasMasukToolStripMenuItem.Image = CType(resources.GetObject("BuktiKasMasukToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BuktiKasMasukToolStripMenuItem.Name = "BuktiKasMasukToolStripMenuItem"
        Me.BuktiKasMasukToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.BuktiKasMasukToolStripMenuItem.Text = "Bukti Kas Masuk"
        '
        'SyaratSuratPernyataanToolStripMenuItem
        '
        Me.SyaratSuratPernyataanToolStripMenuItem.Name = "SyaratSuratPernyataanToolStripMenuItem"
        Me.SyaratSuratPernyataanToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.SyaratSuratPernyataanToolStripMenuItem.Text = "Syarat dan Surat Pernyataan"
        '
        'CR
        '
        Me.CR.ActiveViewIndex = -1
        Me.CR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR.DisplayGroupTree = False
        Me.CR.Location = New System.Drawing.Point(12, -2)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.Size = New System.Drawing.Size(278, 19)
        Me.CR.TabIndex = 224
        Me.CR.ViewTimeSelectionFormula = ""
        Me.CR.Visible = False
        '
        'TBJ_Nasabah
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(545, 505)
        Me.Controls.Add(Me.CR)
        Me.Controls.Add(Me.GroupBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TBJ_Nasabah"
        Me.Text = "Nasabah Deposito"
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtJurnal_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtNama As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCari As System.Windows.Forms.Button
    Friend WithEvents txtNo_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSimpanan As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnBatal As System.Windows.Forms.Button
    Friend WithEvents txtBunga As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNo_Rek As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtTanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTax_Int As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtJW As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DetailNasabahKartuDepositoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuktiKasMasukToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents btnCariTBS As System.Windows.Forms.Button
    Friend WithEvents txtTBS_Rek As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chk_Lama As System.Windows.Forms.CheckBox
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents cboPBunga As System.Windows.Forms.ComboBox
    Friend WithEvents SyaratSuratPernyataanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboPerpanjang As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
