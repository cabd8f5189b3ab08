<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pengurus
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
        Me.lblLokasi = New System.Windows.Forms.Label
        Me.txtLokasi = New System.Windows.Forms.TextBox
        Me.lblKetua = New System.Windows.Forms.Label
        Me.txtKetua = New System.Windows.Forms.TextBox
        Me.lblSekretaris = New System.Windows.Forms.Label
        Me.txtSekretaris = New System.Windows.Forms.TextBox
        Me.lblBendahara = New System.Windows.Forms.Label
        Me.txtBendahara = New System.Windows.Forms.TextBox
        Me.lblKredit = New System.Windows.Forms.Label
        Me.txtKredit = New System.Windows.Forms.TextBox
        Me.lblSimpanan = New System.Windows.Forms.Label
        Me.txtSimpanan = New System.Windows.Forms.TextBox
        Me.btnSimpan = New System.Windows.Forms.Button
        Me.btnTutup = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblLokasi
        '
        Me.lblLokasi.AutoSize = True
        Me.lblLokasi.Location = New System.Drawing.Point(12, 18)
        Me.lblLokasi.Name = "lblLokasi"
        Me.lblLokasi.TabIndex = 0
        Me.lblLokasi.Text = "Lokasi"
        '
        'txtLokasi
        '
        Me.txtLokasi.Location = New System.Drawing.Point(120, 15)
        Me.txtLokasi.Name = "txtLokasi"
        Me.txtLokasi.Size = New System.Drawing.Size(300, 20)
        Me.txtLokasi.TabIndex = 1
        '
        'lblKetua
        '
        Me.lblKetua.AutoSize = True
        Me.lblKetua.Location = New System.Drawing.Point(12, 48)
        Me.lblKetua.Name = "lblKetua"
        Me.lblKetua.TabIndex = 2
        Me.lblKetua.Text = "Ketua"
        '
        'txtKetua
        '
        Me.txtKetua.Location = New System.Drawing.Point(120, 45)
        Me.txtKetua.Name = "txtKetua"
        Me.txtKetua.Size = New System.Drawing.Size(300, 20)
        Me.txtKetua.TabIndex = 3
        '
        'lblSekretaris
        '
        Me.lblSekretaris.AutoSize = True
        Me.lblSekretaris.Location = New System.Drawing.Point(12, 78)
        Me.lblSekretaris.Name = "lblSekretaris"
        Me.lblSekretaris.TabIndex = 4
        Me.lblSekretaris.Text = "Sekretaris"
        '
        'txtSekretaris
        '
        Me.txtSekretaris.Location = New System.Drawing.Point(120, 75)
        Me.txtSekretaris.Name = "txtSekretaris"
        Me.txtSekretaris.Size = New System.Drawing.Size(300, 20)
        Me.txtSekretaris.TabIndex = 5
        '
        'lblBendahara
        '
        Me.lblBendahara.AutoSize = True
        Me.lblBendahara.Location = New System.Drawing.Point(12, 108)
        Me.lblBendahara.Name = "lblBendahara"
        Me.lblBendahara.TabIndex = 6
        Me.lblBendahara.Text = "Bendahara"
        '
        'txtBendahara
        '
        Me.txtBendahara.Location = New System.Drawing.Point(120, 105)
        Me.txtBendahara.Name = "txtBendahara"
        Me.txtBendahara.Size = New System.Drawing.Size(300, 20)
        Me.txtBendahara.TabIndex = 7
        '
        'lblKredit
        '
        Me.lblKredit.AutoSize = True
        Me.lblKredit.Location = New System.Drawing.Point(12, 138)
        Me.lblKredit.Name = "lblKredit"
        Me.lblKredit.TabIndex = 8
        Me.lblKredit.Text = "Kabag Kredit"
        '
        'txtKredit
        '
        Me.txtKredit.Location = New System.Drawing.Point(120, 135)
        Me.txtKredit.Name = "txtKredit"
        Me.txtKredit.Size = New System.Drawing.Size(300, 20)
        Me.txtKredit.TabIndex = 9
        '
        'lblSimpanan
        '
        Me.lblSimpanan.AutoSize = True
        Me.lblSimpanan.Location = New System.Drawing.Point(12, 168)
        Me.lblSimpanan.Name = "lblSimpanan"
        Me.lblSimpanan.TabIndex = 10
        Me.lblSimpanan.Text = "Kabag Simpanan"
        '
        'txtSimpanan
        '
        Me.txtSimpanan.Location = New System.Drawing.Point(120, 165)
        Me.txtSimpanan.Name = "txtSimpanan"
        Me.txtSimpanan.Size = New System.Drawing.Size(300, 20)
        Me.txtSimpanan.TabIndex = 11
        '
        'btnSimpan
        '
        Me.btnSimpan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSimpan.Location = New System.Drawing.Point(120, 200)
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.Size = New System.Drawing.Size(90, 30)
        Me.btnSimpan.TabIndex = 12
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.Location = New System.Drawing.Point(220, 200)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(90, 30)
        Me.btnTutup.TabIndex = 13
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'Pengurus
        '
        Me.CancelButton = Me.btnTutup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 245)
        Me.Controls.Add(Me.lblLokasi)
        Me.Controls.Add(Me.txtLokasi)
        Me.Controls.Add(Me.lblKetua)
        Me.Controls.Add(Me.txtKetua)
        Me.Controls.Add(Me.lblSekretaris)
        Me.Controls.Add(Me.txtSekretaris)
        Me.Controls.Add(Me.lblBendahara)
        Me.Controls.Add(Me.txtBendahara)
        Me.Controls.Add(Me.lblKredit)
        Me.Controls.Add(Me.txtKredit)
        Me.Controls.Add(Me.lblSimpanan)
        Me.Controls.Add(Me.txtSimpanan)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.btnTutup)
        Me.Name = "Pengurus"
        Me.Text = "Pengurus"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLokasi As System.Windows.Forms.Label
    Friend WithEvents txtLokasi As System.Windows.Forms.TextBox
    Friend WithEvents lblKetua As System.Windows.Forms.Label
    Friend WithEvents txtKetua As System.Windows.Forms.TextBox
    Friend WithEvents lblSekretaris As System.Windows.Forms.Label
    Friend WithEvents txtSekretaris As System.Windows.Forms.TextBox
    Friend WithEvents lblBendahara As System.Windows.Forms.Label
    Friend WithEvents txtBendahara As System.Windows.Forms.TextBox
    Friend WithEvents lblKredit As System.Windows.Forms.Label
    Friend WithEvents txtKredit As System.Windows.Forms.TextBox
    Friend WithEvents lblSimpanan As System.Windows.Forms.Label
    Friend WithEvents txtSimpanan As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
