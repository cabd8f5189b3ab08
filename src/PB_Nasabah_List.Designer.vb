<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PB_Nasabah_List
    Inherits Rekening_List

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkLunas = New System.Windows.Forms.CheckBox()
        Me.cboAnggota = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'chkLunas
        '
        Me.chkLunas.AutoSize = True
        Me.chkLunas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLunas.Location = New System.Drawing.Point(8, 48)
        Me.chkLunas.Name = "chkLunas"
        Me.chkLunas.TabIndex = 7
        Me.chkLunas.Text = "Cetak Termasuk Kredit Lunas"
        '
        'cboAnggota
        '
        Me.cboAnggota.Items.AddRange(New Object() {"Tampilkan Semua", "Anggota", "Non Anggota"})
        Me.cboAnggota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnggota.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAnggota.Location = New System.Drawing.Point(250, 46)
        Me.cboAnggota.Name = "cboAnggota"
        Me.cboAnggota.SelectedIndex = 0
        Me.cboAnggota.Size = New System.Drawing.Size(156, 25)
        Me.cboAnggota.TabIndex = 8
        '
        'PB_Nasabah_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboAnggota)
        Me.Controls.Add(Me.chkLunas)
        Me.Name = "PB_Nasabah_List"
        Me.Text = "Daftar Kredit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkLunas As System.Windows.Forms.CheckBox
    Friend WithEvents cboAnggota As System.Windows.Forms.ComboBox
End Class
