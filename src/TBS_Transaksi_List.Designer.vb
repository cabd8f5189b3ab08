<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TBS_Transaksi_List
    Inherits Tabungan_Transaksi_List

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnKolektif = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.btnNew.Location = New System.Drawing.Point(12, 460)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 30)
        Me.btnNew.TabIndex = 8
        Me.btnNew.Text = "Baru"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnKolektif
        '
        Me.btnKolektif.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKolektif.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKolektif.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.btnKolektif.Location = New System.Drawing.Point(102, 460)
        Me.btnKolektif.Name = "btnKolektif"
        Me.btnKolektif.Size = New System.Drawing.Size(80, 30)
        Me.btnKolektif.TabIndex = 9
        Me.btnKolektif.Text = "Kolektif"
        Me.btnKolektif.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEdit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.btnEdit.Location = New System.Drawing.Point(192, 460)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 30)
        Me.btnEdit.TabIndex = 10
        Me.btnEdit.Text = "Ubah"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnPrint, btnTutup: after the three buttons above
        '
        Me.btnPrint.TabIndex = 11
        Me.btnTutup.TabIndex = 12
        '
        'TBS_Transaksi_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnKolektif)
        Me.Controls.Add(Me.btnEdit)
        Me.Name = "TBS_Transaksi_List"
        Me.Text = "Daftar Transaksi Tabungan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnKolektif As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
End Class
