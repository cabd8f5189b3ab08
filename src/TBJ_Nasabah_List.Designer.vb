<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TBJ_Nasabah_List
    Inherits Rekening_List

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnTarikBunga = New System.Windows.Forms.Button()
        Me.chkLunas = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnTarikBunga
        '
        Me.btnTarikBunga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTarikBunga.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTarikBunga.Location = New System.Drawing.Point(412, 43)
        Me.btnTarikBunga.Name = "btnTarikBunga"
        Me.btnTarikBunga.Size = New System.Drawing.Size(156, 29)
        Me.btnTarikBunga.TabIndex = 7
        Me.btnTarikBunga.Text = "Tarik &Bunga"
        Me.btnTarikBunga.UseVisualStyleBackColor = True
        '
        'chkLunas
        '
        Me.chkLunas.AutoSize = True
        Me.chkLunas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLunas.Location = New System.Drawing.Point(8, 48)
        Me.chkLunas.Name = "chkLunas"
        Me.chkLunas.TabIndex = 8
        Me.chkLunas.Text = "Cetak Termasuk Deposito Yang Sudah Ditarik"
        '
        'TBJ_Nasabah_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkLunas)
        Me.Controls.Add(Me.btnTarikBunga)
        Me.Name = "TBJ_Nasabah_List"
        Me.Text = "Daftar Deposito"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnTarikBunga As System.Windows.Forms.Button
    Friend WithEvents chkLunas As System.Windows.Forms.CheckBox
End Class
