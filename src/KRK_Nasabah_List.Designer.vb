<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KRK_Nasabah_List
    Inherits Rekening_List

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkAktif = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkAktif
        '
        Me.chkAktif.AutoSize = True
        Me.chkAktif.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAktif.Location = New System.Drawing.Point(8, 48)
        Me.chkAktif.Name = "chkAktif"
        Me.chkAktif.TabIndex = 7
        Me.chkAktif.Text = "Cetak Termasuk Rekening Tidak Aktif"
        '
        'KRK_Nasabah_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkAktif)
        Me.Name = "KRK_Nasabah_List"
        Me.Text = "Daftar Rekening Koran"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAktif As System.Windows.Forms.CheckBox
End Class
