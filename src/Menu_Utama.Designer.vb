<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Menu_Utama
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
        Me.btnNasabah = New System.Windows.Forms.Button()
        Me.btnKredit = New System.Windows.Forms.Button()
        Me.btnAngsuran = New System.Windows.Forms.Button()
        Me.btnTabungan = New System.Windows.Forms.Button()
        Me.btnTransaksiTabungan = New System.Windows.Forms.Button()
        Me.btnDeposito = New System.Windows.Forms.Button()
        Me.btnKasMasuk = New System.Windows.Forms.Button()
        Me.btnKasKeluar = New System.Windows.Forms.Button()
        Me.btnMDI = New System.Windows.Forms.Button()
        Me.btnKeluar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnNasabah
        '
        Me.btnNasabah.Location = New System.Drawing.Point(20, 20)
        Me.btnNasabah.Size = New System.Drawing.Size(180, 40)
        Me.btnNasabah.Text = "Nasabah"
        Me.btnNasabah.UseVisualStyleBackColor = True
        Me.btnNasabah.Name = "btnNasabah"
        Me.btnNasabah.TabIndex = 0
        '
        'btnKredit
        '
        Me.btnKredit.Location = New System.Drawing.Point(210, 20)
        Me.btnKredit.Size = New System.Drawing.Size(180, 40)
        Me.btnKredit.Text = "Daftar Kredit"
        Me.btnKredit.UseVisualStyleBackColor = True
        Me.btnKredit.Name = "btnKredit"
        Me.btnKredit.TabIndex = 1
        '
        'btnAngsuran
        '
        Me.btnAngsuran.Location = New System.Drawing.Point(20, 70)
        Me.btnAngsuran.Size = New System.Drawing.Size(180, 40)
        Me.btnAngsuran.Text = "Penerimaan Angsuran"
        Me.btnAngsuran.UseVisualStyleBackColor = True
        Me.btnAngsuran.Name = "btnAngsuran"
        Me.btnAngsuran.TabIndex = 2
        '
        'btnTabungan
        '
        Me.btnTabungan.Location = New System.Drawing.Point(210, 70)
        Me.btnTabungan.Size = New System.Drawing.Size(180, 40)
        Me.btnTabungan.Text = "Tabungan"
        Me.btnTabungan.UseVisualStyleBackColor = True
        Me.btnTabungan.Name = "btnTabungan"
        Me.btnTabungan.TabIndex = 3
        '
        'btnTransaksiTabungan
        '
        Me.btnTransaksiTabungan.Location = New System.Drawing.Point(20, 120)
        Me.btnTransaksiTabungan.Size = New System.Drawing.Size(180, 40)
        Me.btnTransaksiTabungan.Text = "Transaksi Tabungan"
        Me.btnTransaksiTabungan.UseVisualStyleBackColor = True
        Me.btnTransaksiTabungan.Name = "btnTransaksiTabungan"
        Me.btnTransaksiTabungan.TabIndex = 4
        '
        'btnDeposito
        '
        Me.btnDeposito.Location = New System.Drawing.Point(210, 120)
        Me.btnDeposito.Size = New System.Drawing.Size(180, 40)
        Me.btnDeposito.Text = "Deposito"
        Me.btnDeposito.UseVisualStyleBackColor = True
        Me.btnDeposito.Name = "btnDeposito"
        Me.btnDeposito.TabIndex = 5
        '
        'btnKasMasuk
        '
        Me.btnKasMasuk.Location = New System.Drawing.Point(20, 170)
        Me.btnKasMasuk.Size = New System.Drawing.Size(180, 40)
        Me.btnKasMasuk.Text = "Kas/Bank Masuk"
        Me.btnKasMasuk.UseVisualStyleBackColor = True
        Me.btnKasMasuk.Name = "btnKasMasuk"
        Me.btnKasMasuk.TabIndex = 6
        '
        'btnKasKeluar
        '
        Me.btnKasKeluar.Location = New System.Drawing.Point(210, 170)
        Me.btnKasKeluar.Size = New System.Drawing.Size(180, 40)
        Me.btnKasKeluar.Text = "Kas/Bank Keluar"
        Me.btnKasKeluar.UseVisualStyleBackColor = True
        Me.btnKasKeluar.Name = "btnKasKeluar"
        Me.btnKasKeluar.TabIndex = 7
        '
        'btnMDI
        '
        Me.btnMDI.Location = New System.Drawing.Point(20, 220)
        Me.btnMDI.Size = New System.Drawing.Size(180, 40)
        Me.btnMDI.Text = "Menu Lengkap"
        Me.btnMDI.UseVisualStyleBackColor = True
        Me.btnMDI.Name = "btnMDI"
        Me.btnMDI.TabIndex = 8
        '
        'btnKeluar
        '
        Me.btnKeluar.Location = New System.Drawing.Point(210, 220)
        Me.btnKeluar.Size = New System.Drawing.Size(180, 40)
        Me.btnKeluar.Text = "Keluar"
        Me.btnKeluar.UseVisualStyleBackColor = True
        Me.btnKeluar.Name = "btnKeluar"
        Me.btnKeluar.TabIndex = 9
        '
        'Menu_Utama
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 275)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menu Utama"
        Me.Controls.Add(Me.btnKeluar)
        Me.Controls.Add(Me.btnMDI)
        Me.Controls.Add(Me.btnKasKeluar)
        Me.Controls.Add(Me.btnKasMasuk)
        Me.Controls.Add(Me.btnDeposito)
        Me.Controls.Add(Me.btnTransaksiTabungan)
        Me.Controls.Add(Me.btnTabungan)
        Me.Controls.Add(Me.btnAngsuran)
        Me.Controls.Add(Me.btnKredit)
        Me.Controls.Add(Me.btnNasabah)
        Me.Name = "Menu_Utama"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNasabah As System.Windows.Forms.Button
    Friend WithEvents btnKredit As System.Windows.Forms.Button
    Friend WithEvents btnAngsuran As System.Windows.Forms.Button
    Friend WithEvents btnTabungan As System.Windows.Forms.Button
    Friend WithEvents btnTransaksiTabungan As System.Windows.Forms.Button
    Friend WithEvents btnDeposito As System.Windows.Forms.Button
    Friend WithEvents btnKasMasuk As System.Windows.Forms.Button
    Friend WithEvents btnKasKeluar As System.Windows.Forms.Button
    Friend WithEvents btnMDI As System.Windows.Forms.Button
    Friend WithEvents btnKeluar As System.Windows.Forms.Button
End Class
