<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Prepaid_List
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
        Me.lblDari = New System.Windows.Forms.Label
        Me.dtDari = New System.Windows.Forms.DateTimePicker
        Me.lblSampai = New System.Windows.Forms.Label
        Me.dtSampai = New System.Windows.Forms.DateTimePicker
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.DG = New System.Windows.Forms.DataGridView
        Me.btnCekStatus = New System.Windows.Forms.Button
        Me.btnTutup = New System.Windows.Forms.Button
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDari
        '
        Me.lblDari.AutoSize = True
        Me.lblDari.Location = New System.Drawing.Point(12, 16)
        Me.lblDari.Name = "lblDari"
        Me.lblDari.TabIndex = 0
        Me.lblDari.Text = "Dari"
        '
        'dtDari
        '
        Me.dtDari.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDari.CustomFormat = "dd/MM/yyyy"
        Me.dtDari.Location = New System.Drawing.Point(50, 12)
        Me.dtDari.Name = "dtDari"
        Me.dtDari.Size = New System.Drawing.Size(110, 22)
        Me.dtDari.TabIndex = 1
        '
        'lblSampai
        '
        Me.lblSampai.AutoSize = True
        Me.lblSampai.Location = New System.Drawing.Point(170, 16)
        Me.lblSampai.Name = "lblSampai"
        Me.lblSampai.TabIndex = 2
        Me.lblSampai.Text = "s/d"
        '
        'dtSampai
        '
        Me.dtSampai.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtSampai.CustomFormat = "dd/MM/yyyy"
        Me.dtSampai.Location = New System.Drawing.Point(200, 12)
        Me.dtSampai.Name = "dtSampai"
        Me.dtSampai.Size = New System.Drawing.Size(110, 22)
        Me.dtSampai.TabIndex = 3
        '
        'btnRefresh
        '
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Location = New System.Drawing.Point(320, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 30)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Tampilkan"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.ReadOnly = True
        Me.DG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG.Location = New System.Drawing.Point(12, 45)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(760, 330)
        Me.DG.TabIndex = 5
        '
        'btnCekStatus
        '
        Me.btnCekStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCekStatus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCekStatus.Location = New System.Drawing.Point(12, 385)
        Me.btnCekStatus.Name = "btnCekStatus"
        Me.btnCekStatus.Size = New System.Drawing.Size(90, 30)
        Me.btnCekStatus.TabIndex = 6
        Me.btnCekStatus.Text = "Cek Status"
        Me.btnCekStatus.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.Location = New System.Drawing.Point(682, 385)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(90, 30)
        Me.btnTutup.TabIndex = 7
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'Prepaid_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 427)
        Me.Controls.Add(Me.lblDari)
        Me.Controls.Add(Me.dtDari)
        Me.Controls.Add(Me.lblSampai)
        Me.Controls.Add(Me.dtSampai)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.btnCekStatus)
        Me.Controls.Add(Me.btnTutup)
        Me.Name = "Prepaid_List"
        Me.Text = "Transaksi Prabayar"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDari As System.Windows.Forms.Label
    Friend WithEvents dtDari As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSampai As System.Windows.Forms.Label
    Friend WithEvents dtSampai As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents btnCekStatus As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
