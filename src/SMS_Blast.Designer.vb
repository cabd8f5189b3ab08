<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMS_Blast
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
        Me.lblJenis = New System.Windows.Forms.Label
        Me.cboJenis = New System.Windows.Forms.ComboBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.lblPesan = New System.Windows.Forms.Label
        Me.txtPesan = New System.Windows.Forms.TextBox
        Me.DG = New System.Windows.Forms.DataGridView
        Me.lblJumlah = New System.Windows.Forms.Label
        Me.btnKirim = New System.Windows.Forms.Button
        Me.btnTutup = New System.Windows.Forms.Button
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblJenis
        '
        Me.lblJenis.AutoSize = True
        Me.lblJenis.Location = New System.Drawing.Point(12, 16)
        Me.lblJenis.Name = "lblJenis"
        Me.lblJenis.TabIndex = 0
        Me.lblJenis.Text = "Nasabah"
        '
        'cboJenis
        '
        Me.cboJenis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJenis.Location = New System.Drawing.Point(80, 12)
        Me.cboJenis.Name = "cboJenis"
        Me.cboJenis.Size = New System.Drawing.Size(150, 21)
        Me.cboJenis.TabIndex = 1
        '
        'btnRefresh
        '
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Location = New System.Drawing.Point(240, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 30)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Tampilkan"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblPesan
        '
        Me.lblPesan.AutoSize = True
        Me.lblPesan.Location = New System.Drawing.Point(12, 45)
        Me.lblPesan.Name = "lblPesan"
        Me.lblPesan.TabIndex = 3
        Me.lblPesan.Text = "Pesan"
        '
        'txtPesan
        '
        Me.txtPesan.Multiline = True
        Me.txtPesan.ReadOnly = True
        Me.txtPesan.Location = New System.Drawing.Point(80, 42)
        Me.txtPesan.Name = "txtPesan"
        Me.txtPesan.Size = New System.Drawing.Size(590, 50)
        Me.txtPesan.TabIndex = 4
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.ReadOnly = True
        Me.DG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG.Location = New System.Drawing.Point(12, 100)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(660, 260)
        Me.DG.TabIndex = 5
        '
        'lblJumlah
        '
        Me.lblJumlah.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblJumlah.AutoSize = True
        Me.lblJumlah.Location = New System.Drawing.Point(12, 375)
        Me.lblJumlah.Name = "lblJumlah"
        Me.lblJumlah.TabIndex = 6
        Me.lblJumlah.Text = "0 Nasabah"
        '
        'btnKirim
        '
        Me.btnKirim.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKirim.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKirim.Location = New System.Drawing.Point(482, 367)
        Me.btnKirim.Name = "btnKirim"
        Me.btnKirim.Size = New System.Drawing.Size(90, 30)
        Me.btnKirim.TabIndex = 7
        Me.btnKirim.Text = "Kirim"
        Me.btnKirim.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.Location = New System.Drawing.Point(582, 367)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(90, 30)
        Me.btnTutup.TabIndex = 8
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'SMS_Blast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 409)
        Me.Controls.Add(Me.lblJenis)
        Me.Controls.Add(Me.cboJenis)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblPesan)
        Me.Controls.Add(Me.txtPesan)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.lblJumlah)
        Me.Controls.Add(Me.btnKirim)
        Me.Controls.Add(Me.btnTutup)
        Me.Name = "SMS_Blast"
        Me.Text = "SMS Blast"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblJenis As System.Windows.Forms.Label
    Friend WithEvents cboJenis As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblPesan As System.Windows.Forms.Label
    Friend WithEvents txtPesan As System.Windows.Forms.TextBox
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents lblJumlah As System.Windows.Forms.Label
    Friend WithEvents btnKirim As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
