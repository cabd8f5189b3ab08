<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KRK_Bunga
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
        Me.lblDate = New System.Windows.Forms.Label()
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.LblBunga = New System.Windows.Forms.Label()
        Me.txtBunga = New System.Windows.Forms.TextBox()
        Me.LblGiro = New System.Windows.Forms.Label()
        Me.txtGiro = New System.Windows.Forms.TextBox()
        Me.LblPajak = New System.Windows.Forms.Label()
        Me.txtPajak = New System.Windows.Forms.TextBox()
        Me.LblAdm = New System.Windows.Forms.Label()
        Me.txtAdm = New System.Windows.Forms.TextBox()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 12)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Bulan"
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.ReadOnly = True
        Me.DG.Location = New System.Drawing.Point(12, 32)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(736, 330)
        Me.DG.TabIndex = 1
        '
        'LblBunga
        '
        Me.LblBunga.AutoSize = True
        Me.LblBunga.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblBunga.Location = New System.Drawing.Point(12, 376)
        Me.LblBunga.Name = "LblBunga"
        Me.LblBunga.Size = New System.Drawing.Size(52, 13)
        Me.LblBunga.TabIndex = 2
        Me.LblBunga.Text = "Bunga RC"
        '
        'txtBunga
        '
        Me.txtBunga.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBunga.ReadOnly = True
        Me.txtBunga.Location = New System.Drawing.Point(82, 372)
        Me.txtBunga.Name = "txtBunga"
        Me.txtBunga.Size = New System.Drawing.Size(100, 20)
        Me.txtBunga.TabIndex = 3
        Me.txtBunga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblGiro
        '
        Me.LblGiro.AutoSize = True
        Me.LblGiro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblGiro.Location = New System.Drawing.Point(195, 376)
        Me.LblGiro.Name = "LblGiro"
        Me.LblGiro.Size = New System.Drawing.Size(64, 13)
        Me.LblGiro.TabIndex = 4
        Me.LblGiro.Text = "Bunga Giro"
        '
        'txtGiro
        '
        Me.txtGiro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtGiro.ReadOnly = True
        Me.txtGiro.Location = New System.Drawing.Point(265, 372)
        Me.txtGiro.Name = "txtGiro"
        Me.txtGiro.Size = New System.Drawing.Size(100, 20)
        Me.txtGiro.TabIndex = 5
        Me.txtGiro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblPajak
        '
        Me.LblPajak.AutoSize = True
        Me.LblPajak.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPajak.Location = New System.Drawing.Point(378, 376)
        Me.LblPajak.Name = "LblPajak"
        Me.LblPajak.Size = New System.Drawing.Size(64, 13)
        Me.LblPajak.TabIndex = 6
        Me.LblPajak.Text = "Pajak Giro"
        '
        'txtPajak
        '
        Me.txtPajak.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPajak.ReadOnly = True
        Me.txtPajak.Location = New System.Drawing.Point(448, 372)
        Me.txtPajak.Name = "txtPajak"
        Me.txtPajak.Size = New System.Drawing.Size(100, 20)
        Me.txtPajak.TabIndex = 7
        Me.txtPajak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblAdm
        '
        Me.LblAdm.AutoSize = True
        Me.LblAdm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblAdm.Location = New System.Drawing.Point(561, 376)
        Me.LblAdm.Name = "LblAdm"
        Me.LblAdm.Size = New System.Drawing.Size(76, 13)
        Me.LblAdm.TabIndex = 8
        Me.LblAdm.Text = "Administrasi"
        '
        'txtAdm
        '
        Me.txtAdm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAdm.ReadOnly = True
        Me.txtAdm.Location = New System.Drawing.Point(631, 372)
        Me.txtAdm.Name = "txtAdm"
        Me.txtAdm.Size = New System.Drawing.Size(100, 20)
        Me.txtAdm.TabIndex = 9
        Me.txtAdm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSimpan
        '
        Me.btnSimpan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSimpan.Enabled = False
        Me.btnSimpan.Location = New System.Drawing.Point(12, 412)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(85, 28)
        Me.btnSimpan.TabIndex = 10
        Me.btnSimpan.Text = "Proses"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTutup.Location = New System.Drawing.Point(663, 412)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(85, 28)
        Me.btnTutup.TabIndex = 11
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'KRK_Bunga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 452)
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.txtAdm)
        Me.Controls.Add(Me.LblAdm)
        Me.Controls.Add(Me.txtPajak)
        Me.Controls.Add(Me.LblPajak)
        Me.Controls.Add(Me.txtGiro)
        Me.Controls.Add(Me.LblGiro)
        Me.Controls.Add(Me.txtBunga)
        Me.Controls.Add(Me.LblBunga)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "KRK_Bunga"
        Me.Text = "Proses Bunga Rekening Koran"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents LblBunga As System.Windows.Forms.Label
    Friend WithEvents txtBunga As System.Windows.Forms.TextBox
    Friend WithEvents LblGiro As System.Windows.Forms.Label
    Friend WithEvents txtGiro As System.Windows.Forms.TextBox
    Friend WithEvents LblPajak As System.Windows.Forms.Label
    Friend WithEvents txtPajak As System.Windows.Forms.TextBox
    Friend WithEvents LblAdm As System.Windows.Forms.Label
    Friend WithEvents txtAdm As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
