<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Aktivasi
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
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKode = New System.Windows.Forms.TextBox()
        Me.btnAktivasi = New System.Windows.Forms.Button()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(20, 20)
        Me.lblStatus.Text = "Status : "
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 55)
        Me.Label1.Text = "Kode Aktivasi"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        '
        'txtKode
        '
        Me.txtKode.Location = New System.Drawing.Point(120, 52)
        Me.txtKode.Size = New System.Drawing.Size(240, 20)
        Me.txtKode.Name = "txtKode"
        Me.txtKode.TabIndex = 2
        '
        'btnAktivasi
        '
        Me.btnAktivasi.Location = New System.Drawing.Point(170, 95)
        Me.btnAktivasi.Size = New System.Drawing.Size(90, 28)
        Me.btnAktivasi.Text = "Aktivasi"
        Me.btnAktivasi.UseVisualStyleBackColor = True
        Me.btnAktivasi.Name = "btnAktivasi"
        Me.btnAktivasi.TabIndex = 3
        '
        'btnTutup
        '
        Me.btnTutup.Location = New System.Drawing.Point(270, 95)
        Me.btnTutup.Size = New System.Drawing.Size(90, 28)
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.TabIndex = 4
        '
        'Aktivasi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btnAktivasi
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(380, 140)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aktivasi Program"
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.btnAktivasi)
        Me.Controls.Add(Me.txtKode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "Aktivasi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKode As System.Windows.Forms.TextBox
    Friend WithEvents btnAktivasi As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
