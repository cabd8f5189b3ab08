<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Report_Accounting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Report_Accounting))
        Me.GroupBox = New System.Windows.Forms.GroupBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.dtSampai = New System.Windows.Forms.DateTimePicker
        Me.dtDari = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Progress = New System.Windows.Forms.ProgressBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnEditWord = New System.Windows.Forms.Button
        Me.btnSetupRAT = New System.Windows.Forms.Button
        Me.rdoRAT = New System.Windows.Forms.RadioButton
        Me.rdoNL = New System.Windows.Forms.RadioButton
        Me.btnSetupKesehatan = New System.Windows.Forms.Button
        Me.rdoKesehatan = New System.Windows.Forms.RadioButton
        Me.btnSetupPE = New System.Windows.Forms.Button
        Me.rdoPE = New System.Windows.Forms.RadioButton
        Me.rdoAKT = New System.Windows.Forms.RadioButton
        Me.rdoAKB = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboTahun4 = New System.Windows.Forms.ComboBox
        Me.cboTahun2 = New System.Windows.Forms.ComboBox
        Me.cboBulan2 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboTahun3 = New System.Windows.Forms.ComboBox
        Me.rdoNRT = New System.Windows.Forms.RadioButton
        Me.rdoLRT = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboTahun1 = New System.Windows.Forms.ComboBox
        Me.cboBulan1 = New System.Windows.Forms.ComboBox
        Me.rdoNRB = New System.Windows.Forms.RadioButton
        Me.rdoLRB = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.rdoBB = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.rdoNV = New System.Windows.Forms.RadioButton
        Me.rdoNS = New System.Windows.Forms.RadioButton
        Me.rdoNH = New System.Windows.Forms.RadioButton
        Me.rdoRL = New System.Windows.Forms.RadioButton
        Me.rdoRL_Chart = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSaveTahunan = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnSaveBulanan = New System.Windows.Forms.Button
        Me.cboBKB = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboTKB = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboTKT = New System.Windows.Forms.ComboBox
        Me.ExportFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.GroupBox.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox
        '
        Me.GroupBox.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox.Controls.Add(Me.CR)
        Me.GroupBox.Controls.Add(Me.btnRefresh)
        Me.GroupBox.Controls.Add(Me.dtSampai)
        Me.GroupBox.Controls.Add(Me.dtDari)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Location = New System.Drawing.Point(19, 2)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(346, 100)
        Me.GroupBox.TabIndex = 147
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Periode"
        '
        'btnRefresh
        '
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(302, 19)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(33, 25)
        Me.btnRefresh.TabIndex = 152
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dtSampai
        '
        Me.dtSampai.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtSampai.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtSampai.Location = New System.Drawing.Point(183, 19)
        Me.dtSampai.Name = "dtSampai"
        Me.dtSampai.Size = New System.Drawing.Size(113, 25)
        Me.dtSampai.TabIndex = 151
        '
        'dtDari
        '
        Me.dtDari.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDari.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDari.Location = New System.Drawing.Point(45, 19)
        Me.dtDari.Name = "dtDari"
        Me.dtDari.Size = New System.Drawing.Size(103, 25)
        Me.dtDari.TabIndex = 150
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(154, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 17)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "To"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 17)
        Me.Label5.TabIndex = 144
        Me.Label5.Text = "From"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(510, 411)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 25)
        Me.btnPreview.TabIndex = 153
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(606, 411)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(33, 25)
        Me.btnClose.TabIndex = 155
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(19, 108)
        Me.Progress.Maximum = 175
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(345, 20)
        Me.Progress.TabIndex = 156
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.btnEditWord)
        Me.GroupBox3.Controls.Add(Me.btnSetupRAT)
        Me.GroupBox3.Controls.Add(Me.rdoRAT)
        Me.GroupBox3.Controls.Add(Me.rdoNL)
        Me.GroupBox3.Controls.Add(Me.btnSetupKesehatan)
        Me.GroupBox3.Controls.Add(Me.rdoKesehatan)
        Me.GroupBox3.Controls.Add(Me.btnSetupPE)
        Me.GroupBox3.Controls.Add(Me.rdoPE)
        Me.GroupBox3.Controls.Add(Me.rdoAKT)
        Me.GroupBox3.Controls.Add(Me.rdoAKB)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cboTahun4)
        Me.GroupBox3.Controls.Add(Me.cboTahun2)
        Me.GroupBox3.Controls.Add(Me.cboBulan2)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cboTahun3)
        Me.GroupBox3.Controls.Add(Me.rdoNRT)
        Me.GroupBox3.Controls.Add(Me.rdoLRT)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cboTahun1)
        Me.GroupBox3.Controls.Add(Me.cboBulan1)
        Me.GroupBox3.Controls.Add(Me.rdoNRB)
        Me.GroupBox3.Controls.Add(Me.rdoLRB)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.rdoBB)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.rdoNV)
        Me.GroupBox3.Controls.Add(Me.rdoNS)
        Me.GroupBox3.Controls.Add(Me.rdoNH)
        Me.GroupBox3.Controls.Add(Me.rdoRL)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 134)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(621, 267)
        Me.GroupBox3.TabIndex = 159
        Me.GroupBox3.TabStop = False
        '
        'btnEditWord
        '
        Me.btnEditWord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEditWord.Image = CType(resources.GetObject("btnEditWord.Image"), System.Drawing.Image)
        Me.btnEditWord.Location = New System.Drawing.Point(230, 226)
        Me.btnEditWord.Name = "btnEditWord"
        Me.btnEditWord.Size = New System.Drawing.Size(39, 33)
        Me.btnEditWord.TabIndex = 279
        Me.btnEditWord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnEditWord, "Ubah Format Laporan RAT")
        Me.btnEditWord.UseVisualStyleBackColor = True
        '
        'btnSetupRAT
        '
        Me.btnSetupRAT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetupRAT.Image = CType(resources.GetObject("btnSetupRAT.Image"), System.Drawing.Image)
        Me.btnSetupRAT.Location = New System.Drawing.Point(199, 232)
        Me.btnSetupRAT.Name = "btnSetupRAT"
        Me.btnSetupRAT.Size = New System.Drawing.Size(25, 21)
        Me.btnSetupRAT.TabIndex = 278
        Me.btnSetupRAT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSetupRAT, "Data Laporan RAT")
        Me.btnSetupRAT.UseVisualStyleBackColor = True
        '
        'rdoRAT
        '
        Me.rdoRAT.AutoSize = True
        Me.rdoRAT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoRAT.Location = New System.Drawing.Point(32, 234)
        Me.rdoRAT.Name = "rdoRAT"
        Me.rdoRAT.Size = New System.Drawing.Size(89, 17)
        Me.rdoRAT.TabIndex = 277
        Me.rdoRAT.Text = "Laporan RAT"
        Me.rdoRAT.UseVisualStyleBackColor = True
        '
        'rdoNL
        '
        Me.rdoNL.AutoSize = True
        Me.rdoNL.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNL.Location = New System.Drawing.Point(32, 62)
        Me.rdoNL.Name = "rdoNL"
        Me.rdoNL.Size = New System.Drawing.Size(88, 17)
        Me.rdoNL.TabIndex = 276
        Me.rdoNL.Text = "Neraca Lajur"
        Me.rdoNL.UseVisualStyleBackColor = True
        '
        'btnSetupKesehatan
        '
        Me.btnSetupKesehatan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetupKesehatan.Image = CType(resources.GetObject("btnSetupKesehatan.Image"), System.Drawing.Image)
        Me.btnSetupKesehatan.Location = New System.Drawing.Point(199, 204)
        Me.btnSetupKesehatan.Name = "btnSetupKesehatan"
        Me.btnSetupKesehatan.Size = New System.Drawing.Size(25, 21)
        Me.btnSetupKesehatan.TabIndex = 275
        Me.btnSetupKesehatan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSetupKesehatan, "Data Kesehatan Koperasi")
        Me.btnSetupKesehatan.UseVisualStyleBackColor = True
        '
        'rdoKesehatan
        '
        Me.rdoKesehatan.AutoSize = True
        Me.rdoKesehatan.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoKesehatan.Location = New System.Drawing.Point(32, 206)
        Me.rdoKesehatan.Name = "rdoKesehatan"
        Me.rdoKesehatan.Size = New System.Drawing.Size(125, 17)
        Me.rdoKesehatan.TabIndex = 274
        Me.rdoKesehatan.Text = "Kesehatan Koperasi"
        Me.rdoKesehatan.UseVisualStyleBackColor = True
        '
        'btnSetupPE
        '
        Me.btnSetupPE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetupPE.Image = CType(resources.GetObject("btnSetupPE.Image"), System.Drawing.Image)
        Me.btnSetupPE.Location = New System.Drawing.Point(199, 177)
        Me.btnSetupPE.Name = "btnSetupPE"
        Me.btnSetupPE.Size = New System.Drawing.Size(25, 21)
        Me.btnSetupPE.TabIndex = 273
        Me.btnSetupPE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSetupPE, "Data Promosi Ekonomi Anggota")
        Me.btnSetupPE.UseVisualStyleBackColor = True
        '
        'rdoPE
        '
        Me.rdoPE.AutoSize = True
        Me.rdoPE.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoPE.Location = New System.Drawing.Point(32, 179)
        Me.rdoPE.Name = "rdoPE"
        Me.rdoPE.Size = New System.Drawing.Size(162, 17)
        Me.rdoPE.TabIndex = 272
        Me.rdoPE.Text = "Promosi Ekonomi Anggota"
        Me.rdoPE.UseVisualStyleBackColor = True
        '
        'rdoAKT
        '
        Me.rdoAKT.AutoSize = True
        Me.rdoAKT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoAKT.Location = New System.Drawing.Point(328, 234)
        Me.rdoAKT.Name = "rdoAKT"
        Me.rdoAKT.Size = New System.Drawing.Size(68, 17)
        Me.rdoAKT.TabIndex = 271
        Me.rdoAKT.Text = "Arus Kas"
        Me.rdoAKT.UseVisualStyleBackColor = True
        '
        'rdoAKB
        '
        Me.rdoAKB.AutoSize = True
        Me.rdoAKB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoAKB.Location = New System.Drawing.Point(328, 112)
        Me.rdoAKB.Name = "rdoAKB"
        Me.rdoAKB.Size = New System.Drawing.Size(68, 17)
        Me.rdoAKB.TabIndex = 270
        Me.rdoAKB.Text = "Arus Kas"
        Me.rdoAKB.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(451, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 269
        Me.Label8.Text = "dan"
        '
        'cboTahun4
        '
        Me.cboTahun4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTahun4.FormattingEnabled = True
        Me.cboTahun4.Location = New System.Drawing.Point(484, 161)
        Me.cboTahun4.Name = "cboTahun4"
        Me.cboTahun4.Size = New System.Drawing.Size(86, 21)
        Me.cboTahun4.TabIndex = 268
        '
        'cboTahun2
        '
        Me.cboTahun2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTahun2.FormattingEnabled = True
        Me.cboTahun2.Location = New System.Drawing.Point(544, 39)
        Me.cboTahun2.Name = "cboTahun2"
        Me.cboTahun2.Size = New System.Drawing.Size(69, 21)
        Me.cboTahun2.TabIndex = 267
        '
        'cboBulan2
        '
        Me.cboBulan2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBulan2.FormattingEnabled = True
        Me.cboBulan2.Location = New System.Drawing.Point(493, 39)
        Me.cboBulan2.Name = "cboBulan2"
        Me.cboBulan2.Size = New System.Drawing.Size(45, 21)
        Me.cboBulan2.TabIndex = 266
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(324, 164)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 265
        Me.Label9.Text = "Tahun"
        '
        'cboTahun3
        '
        Me.cboTahun3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTahun3.FormattingEnabled = True
        Me.cboTahun3.Location = New System.Drawing.Point(373, 161)
        Me.cboTahun3.Name = "cboTahun3"
        Me.cboTahun3.Size = New System.Drawing.Size(72, 21)
        Me.cboTahun3.TabIndex = 264
        '
        'rdoNRT
        '
        Me.rdoNRT.AutoSize = True
        Me.rdoNRT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNRT.Location = New System.Drawing.Point(327, 188)
        Me.rdoNRT.Name = "rdoNRT"
        Me.rdoNRT.Size = New System.Drawing.Size(60, 17)
        Me.rdoNRT.TabIndex = 263
        Me.rdoNRT.Text = "Neraca"
        Me.rdoNRT.UseVisualStyleBackColor = True
        '
        'rdoLRT
        '
        Me.rdoLRT.AutoSize = True
        Me.rdoLRT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoLRT.Location = New System.Drawing.Point(327, 211)
        Me.rdoLRT.Name = "rdoLRT"
        Me.rdoLRT.Size = New System.Drawing.Size(76, 17)
        Me.rdoLRT.TabIndex = 262
        Me.rdoLRT.Text = "Rugi Laba"
        Me.rdoLRT.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(324, 143)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 15)
        Me.Label11.TabIndex = 261
        Me.Label11.Text = "Komparatif Tahunan"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(453, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 260
        Me.Label7.Text = "dan"
        '
        'cboTahun1
        '
        Me.cboTahun1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTahun1.FormattingEnabled = True
        Me.cboTahun1.Location = New System.Drawing.Point(378, 39)
        Me.cboTahun1.Name = "cboTahun1"
        Me.cboTahun1.Size = New System.Drawing.Size(69, 21)
        Me.cboTahun1.TabIndex = 259
        '
        'cboBulan1
        '
        Me.cboBulan1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBulan1.FormattingEnabled = True
        Me.cboBulan1.Location = New System.Drawing.Point(327, 39)
        Me.cboBulan1.Name = "cboBulan1"
        Me.cboBulan1.Size = New System.Drawing.Size(45, 21)
        Me.cboBulan1.TabIndex = 258
        '
        'rdoNRB
        '
        Me.rdoNRB.AutoSize = True
        Me.rdoNRB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNRB.Location = New System.Drawing.Point(328, 66)
        Me.rdoNRB.Name = "rdoNRB"
        Me.rdoNRB.Size = New System.Drawing.Size(60, 17)
        Me.rdoNRB.TabIndex = 257
        Me.rdoNRB.Text = "Neraca"
        Me.rdoNRB.UseVisualStyleBackColor = True
        '
        'rdoLRB
        '
        Me.rdoLRB.AutoSize = True
        Me.rdoLRB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoLRB.Location = New System.Drawing.Point(328, 89)
        Me.rdoLRB.Name = "rdoLRB"
        Me.rdoLRB.Size = New System.Drawing.Size(76, 17)
        Me.rdoLRB.TabIndex = 256
        Me.rdoLRB.Text = "Rugi Laba"
        Me.rdoLRB.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(324, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 15)
        Me.Label6.TabIndex = 255
        Me.Label6.Text = "Komparatif Bulanan"
        '
        'rdoBB
        '
        Me.rdoBB.AutoSize = True
        Me.rdoBB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoBB.Location = New System.Drawing.Point(32, 154)
        Me.rdoBB.Name = "rdoBB"
        Me.rdoBB.Size = New System.Drawing.Size(163, 17)
        Me.rdoBB.TabIndex = 195
        Me.rdoBB.Text = "Buku Besar Semua Account"
        Me.rdoBB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 164
        Me.Label2.Text = "Neraca"
        '
        'rdoNV
        '
        Me.rdoNV.AutoSize = True
        Me.rdoNV.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNV.Location = New System.Drawing.Point(32, 108)
        Me.rdoNV.Name = "rdoNV"
        Me.rdoNV.Size = New System.Drawing.Size(96, 17)
        Me.rdoNV.TabIndex = 163
        Me.rdoNV.Text = "Neraca Staffel"
        Me.rdoNV.UseVisualStyleBackColor = True
        '
        'rdoNS
        '
        Me.rdoNS.AutoSize = True
        Me.rdoNS.Checked = True
        Me.rdoNS.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNS.Location = New System.Drawing.Point(32, 39)
        Me.rdoNS.Name = "rdoNS"
        Me.rdoNS.Size = New System.Drawing.Size(117, 17)
        Me.rdoNS.TabIndex = 161
        Me.rdoNS.TabStop = True
        Me.rdoNS.Text = "Neraca Percobaan"
        Me.rdoNS.UseVisualStyleBackColor = True
        '
        'rdoNH
        '
        Me.rdoNH.AutoSize = True
        Me.rdoNH.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNH.Location = New System.Drawing.Point(32, 85)
        Me.rdoNH.Name = "rdoNH"
        Me.rdoNH.Size = New System.Drawing.Size(104, 17)
        Me.rdoNH.TabIndex = 162
        Me.rdoNH.Text = "Neraca Skontro"
        Me.rdoNH.UseVisualStyleBackColor = True
        '
        'rdoRL
        '
        Me.rdoRL.AutoSize = True
        Me.rdoRL.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoRL.Location = New System.Drawing.Point(32, 131)
        Me.rdoRL.Name = "rdoRL"
        Me.rdoRL.Size = New System.Drawing.Size(97, 17)
        Me.rdoRL.TabIndex = 159
        Me.rdoRL.Text = "Perincian SHU"
        Me.rdoRL.UseVisualStyleBackColor = True
        '
        'rdoRL_Chart
        '
        Me.rdoRL_Chart.AutoSize = True
        Me.rdoRL_Chart.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoRL_Chart.Location = New System.Drawing.Point(32, 472)
        Me.rdoRL_Chart.Name = "rdoRL_Chart"
        Me.rdoRL_Chart.Size = New System.Drawing.Size(135, 17)
        Me.rdoRL_Chart.TabIndex = 160
        Me.rdoRL_Chart.Text = "Rugi Laba With Chart"
        Me.rdoRL_Chart.UseVisualStyleBackColor = True
        Me.rdoRL_Chart.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSaveTahunan)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btnSaveBulanan)
        Me.GroupBox1.Controls.Add(Me.cboBKB)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cboTKB)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cboTKT)
        Me.GroupBox1.Location = New System.Drawing.Point(371, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(269, 100)
        Me.GroupBox1.TabIndex = 178
        Me.GroupBox1.TabStop = False
        '
        'btnSaveTahunan
        '
        Me.btnSaveTahunan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveTahunan.Image = CType(resources.GetObject("btnSaveTahunan.Image"), System.Drawing.Image)
        Me.btnSaveTahunan.Location = New System.Drawing.Point(194, 62)
        Me.btnSaveTahunan.Name = "btnSaveTahunan"
        Me.btnSaveTahunan.Size = New System.Drawing.Size(59, 21)
        Me.btnSaveTahunan.TabIndex = 253
        Me.btnSaveTahunan.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(207, 15)
        Me.Label10.TabIndex = 187
        Me.Label10.Text = "Simpan Sebagai Laporan Komparatif :"
        '
        'btnSaveBulanan
        '
        Me.btnSaveBulanan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveBulanan.Image = CType(resources.GetObject("btnSaveBulanan.Image"), System.Drawing.Image)
        Me.btnSaveBulanan.Location = New System.Drawing.Point(194, 34)
        Me.btnSaveBulanan.Name = "btnSaveBulanan"
        Me.btnSaveBulanan.Size = New System.Drawing.Size(59, 21)
        Me.btnSaveBulanan.TabIndex = 252
        Me.btnSaveBulanan.UseVisualStyleBackColor = True
        '
        'cboBKB
        '
        Me.cboBKB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBKB.FormattingEnabled = True
        Me.cboBKB.Location = New System.Drawing.Point(68, 34)
        Me.cboBKB.Name = "cboBKB"
        Me.cboBKB.Size = New System.Drawing.Size(45, 21)
        Me.cboBKB.TabIndex = 242
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 251
        Me.Label13.Text = "Tahunan"
        '
        'cboTKB
        '
        Me.cboTKB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTKB.FormattingEnabled = True
        Me.cboTKB.Location = New System.Drawing.Point(119, 34)
        Me.cboTKB.Name = "cboTKB"
        Me.cboTKB.Size = New System.Drawing.Size(69, 21)
        Me.cboTKB.TabIndex = 243
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 250
        Me.Label12.Text = "Bulanan"
        '
        'cboTKT
        '
        Me.cboTKT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTKT.FormattingEnabled = True
        Me.cboTKT.Location = New System.Drawing.Point(120, 61)
        Me.cboTKT.Name = "cboTKT"
        Me.cboTKT.Size = New System.Drawing.Size(68, 21)
        Me.cboTKT.TabIndex = 249
        '
        'CR
        '
        Me.CR.ActiveViewIndex = -1
        Me.CR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR.DisplayGroupTree = False
        Me.CR.Location = New System.Drawing.Point(-18, 420)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.Size = New System.Drawing.Size(496, 25)
        Me.CR.TabIndex = 179
        Me.CR.ViewTimeSelectionFormula = ""
        Me.CR.Visible = False
        '
        'Report_Accounting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(651, 448)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Progress)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.rdoRL_Chart)
        Me.Controls.Add(Me.GroupBox)
        Me.Name = "Report_Accounting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Report"
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dtSampai As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDari As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoNV As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNS As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNH As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRL_Chart As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRL As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdoBB As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboTahun4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTahun2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBulan2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboTahun3 As System.Windows.Forms.ComboBox
    Friend WithEvents rdoNRT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLRT As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboTahun1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBulan1 As System.Windows.Forms.ComboBox
    Friend WithEvents rdoNRB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLRB As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveTahunan As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSaveBulanan As System.Windows.Forms.Button
    Friend WithEvents cboBKB As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboTKB As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboTKT As System.Windows.Forms.ComboBox
    Friend WithEvents rdoAKT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAKB As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPE As System.Windows.Forms.RadioButton
    Friend WithEvents btnSetupPE As System.Windows.Forms.Button
    Friend WithEvents btnSetupKesehatan As System.Windows.Forms.Button
    Friend WithEvents rdoKesehatan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNL As System.Windows.Forms.RadioButton
    Friend WithEvents ExportFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSetupRAT As System.Windows.Forms.Button
    Friend WithEvents rdoRAT As System.Windows.Forms.RadioButton
    Friend WithEvents btnEditWord As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
