<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UbahPassword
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPasswordLama = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPasswordBaru = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtKonfirmasi = New System.Windows.Forms.TextBox()
        Me.btnSimpan = New System.Windows.Forms.Button()
        Me.btnBatal = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 25)
        Me.Label1.Text = "Password Lama"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'txtPasswordLama
        '
        Me.txtPasswordLama.Location = New System.Drawing.Point(140, 22)
        Me.txtPasswordLama.Size = New System.Drawing.Size(200, 20)
        Me.txtPasswordLama.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordLama.Name = "txtPasswordLama"
        Me.txtPasswordLama.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 60)
        Me.Label2.Text = "Password Baru"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'txtPasswordBaru
        '
        Me.txtPasswordBaru.Location = New System.Drawing.Point(140, 57)
        Me.txtPasswordBaru.Size = New System.Drawing.Size(200, 20)
        Me.txtPasswordBaru.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordBaru.Name = "txtPasswordBaru"
        Me.txtPasswordBaru.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 95)
        Me.Label3.Text = "Konfirmasi Password"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        '
        'txtKonfirmasi
        '
        Me.txtKonfirmasi.Location = New System.Drawing.Point(140, 92)
        Me.txtKonfirmasi.Size = New System.Drawing.Size(200, 20)
        Me.txtKonfirmasi.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKonfirmasi.Name = "txtKonfirmasi"
        Me.txtKonfirmasi.TabIndex = 5
        '
        'btnSimpan
        '
        Me.btnSimpan.Location = New System.Drawing.Point(150, 135)
        Me.btnSimpan.Size = New System.Drawing.Size(90, 28)
        Me.btnSimpan.Text = "Simpan"
        Me.btnSimpan.UseVisualStyleBackColor = True
        Me.btnSimpan.Name = "btnSimpan"
        Me.btnSimpan.TabIndex = 6
        '
        'btnBatal
        '
        Me.btnBatal.Location = New System.Drawing.Point(250, 135)
        Me.btnBatal.Size = New System.Drawing.Size(90, 28)
        Me.btnBatal.Text = "Batal"
        Me.btnBatal.UseVisualStyleBackColor = True
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.TabIndex = 7
        '
        'UbahPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btnSimpan
        Me.CancelButton = Me.btnBatal
        Me.ClientSize = New System.Drawing.Size(365, 180)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ubah Password"
        Me.Controls.Add(Me.btnBatal)
        Me.Controls.Add(Me.btnSimpan)
        Me.Controls.Add(Me.txtKonfirmasi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPasswordBaru)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPasswordLama)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UbahPassword"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordLama As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordBaru As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKonfirmasi As System.Windows.Forms.TextBox
    Friend WithEvents btnSimpan As System.Windows.Forms.Button
    Friend WithEvents btnBatal As System.Windows.Forms.Button
End Class
