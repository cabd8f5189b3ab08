<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Postpaid_Result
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
        Me.lblHp = New System.Windows.Forms.Label
        Me.txtHp = New System.Windows.Forms.TextBox
        Me.lblNama = New System.Windows.Forms.Label
        Me.txtNama = New System.Windows.Forms.TextBox
        Me.lblPeriode = New System.Windows.Forms.Label
        Me.txtPeriode = New System.Windows.Forms.TextBox
        Me.lblNominal = New System.Windows.Forms.Label
        Me.txtNominal = New System.Windows.Forms.TextBox
        Me.lblAdmin = New System.Windows.Forms.Label
        Me.txtAdmin = New System.Windows.Forms.TextBox
        Me.lblDenda = New System.Windows.Forms.Label
        Me.txtDenda = New System.Windows.Forms.TextBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.btnBayar = New System.Windows.Forms.Button
        Me.btnTutup = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblHp
        '
        Me.lblHp.AutoSize = True
        Me.lblHp.Location = New System.Drawing.Point(12, 18)
        Me.lblHp.Name = "lblHp"
        Me.lblHp.TabIndex = 0
        Me.lblHp.Text = "No. Pelanggan"
        '
        'txtHp
        '
        Me.txtHp.ReadOnly = True
        Me.txtHp.Location = New System.Drawing.Point(120, 15)
        Me.txtHp.Name = "txtHp"
        Me.txtHp.Size = New System.Drawing.Size(250, 20)
        Me.txtHp.TabIndex = 1
        '
        'lblNama
        '
        Me.lblNama.AutoSize = True
        Me.lblNama.Location = New System.Drawing.Point(12, 46)
        Me.lblNama.Name = "lblNama"
        Me.lblNama.TabIndex = 2
        Me.lblNama.Text = "Nama"
        '
        'txtNama
        '
        Me.txtNama.ReadOnly = True
        Me.txtNama.Location = New System.Drawing.Point(120, 43)
        Me.txtNama.Name = "txtNama"
        Me.txtNama.Size = New System.Drawing.Size(250, 20)
        Me.txtNama.TabIndex = 3
        '
        'lblPeriode
        '
        Me.lblPeriode.AutoSize = True
        Me.lblPeriode.Location = New System.Drawing.Point(12, 74)
        Me.lblPeriode.Name = "lblPeriode"
        Me.lblPeriode.TabIndex = 4
        Me.lblPeriode.Text = "Periode"
        '
        'txtPeriode
        '
        Me.txtPeriode.ReadOnly = True
        Me.txtPeriode.Location = New System.Drawing.Point(120, 71)
        Me.txtPeriode.Name = "txtPeriode"
        Me.txtPeriode.Size = New System.Drawing.Size(250, 20)
        Me.txtPeriode.TabIndex = 5
        '
        'lblNominal
        '
        Me.lblNominal.AutoSize = True
        Me.lblNominal.Location = New System.Drawing.Point(12, 102)
        Me.lblNominal.Name = "lblNominal"
        Me.lblNominal.TabIndex = 6
        Me.lblNominal.Text = "Tagihan"
        '
        'txtNominal
        '
        Me.txtNominal.ReadOnly = True
        Me.txtNominal.Location = New System.Drawing.Point(120, 99)
        Me.txtNominal.Name = "txtNominal"
        Me.txtNominal.Size = New System.Drawing.Size(250, 20)
        Me.txtNominal.TabIndex = 7
        '
        'lblAdmin
        '
        Me.lblAdmin.AutoSize = True
        Me.lblAdmin.Location = New System.Drawing.Point(12, 130)
        Me.lblAdmin.Name = "lblAdmin"
        Me.lblAdmin.TabIndex = 8
        Me.lblAdmin.Text = "Admin"
        '
        'txtAdmin
        '
        Me.txtAdmin.ReadOnly = True
        Me.txtAdmin.Location = New System.Drawing.Point(120, 127)
        Me.txtAdmin.Name = "txtAdmin"
        Me.txtAdmin.Size = New System.Drawing.Size(250, 20)
        Me.txtAdmin.TabIndex = 9
        '
        'lblDenda
        '
        Me.lblDenda.AutoSize = True
        Me.lblDenda.Location = New System.Drawing.Point(12, 158)
        Me.lblDenda.Name = "lblDenda"
        Me.lblDenda.TabIndex = 10
        Me.lblDenda.Text = "Denda"
        '
        'txtDenda
        '
        Me.txtDenda.ReadOnly = True
        Me.txtDenda.Location = New System.Drawing.Point(120, 155)
        Me.txtDenda.Name = "txtDenda"
        Me.txtDenda.Size = New System.Drawing.Size(250, 20)
        Me.txtDenda.TabIndex = 11
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(12, 186)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.TabIndex = 12
        Me.lblTotal.Text = "Total Bayar"
        '
        'txtTotal
        '
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Location = New System.Drawing.Point(120, 183)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(250, 20)
        Me.txtTotal.TabIndex = 13
        '
        'btnBayar
        '
        Me.btnBayar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBayar.Location = New System.Drawing.Point(120, 215)
        Me.btnBayar.Name = "btnBayar"
        Me.btnBayar.Size = New System.Drawing.Size(90, 30)
        Me.btnBayar.TabIndex = 14
        Me.btnBayar.Text = "Bayar"
        Me.btnBayar.UseVisualStyleBackColor = True
        '
        'btnTutup
        '
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.Location = New System.Drawing.Point(280, 215)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(90, 30)
        Me.btnTutup.TabIndex = 15
        Me.btnTutup.Text = "Tutup"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'Postpaid_Result
        '
        Me.CancelButton = Me.btnTutup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 257)
        Me.Controls.Add(Me.lblHp)
        Me.Controls.Add(Me.txtHp)
        Me.Controls.Add(Me.lblNama)
        Me.Controls.Add(Me.txtNama)
        Me.Controls.Add(Me.lblPeriode)
        Me.Controls.Add(Me.txtPeriode)
        Me.Controls.Add(Me.lblNominal)
        Me.Controls.Add(Me.txtNominal)
        Me.Controls.Add(Me.lblAdmin)
        Me.Controls.Add(Me.txtAdmin)
        Me.Controls.Add(Me.lblDenda)
        Me.Controls.Add(Me.txtDenda)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.btnBayar)
        Me.Controls.Add(Me.btnTutup)
        Me.Name = "Postpaid_Result"
        Me.Text = "Tagihan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHp As System.Windows.Forms.Label
    Friend WithEvents txtHp As System.Windows.Forms.TextBox
    Friend WithEvents lblNama As System.Windows.Forms.Label
    Friend WithEvents txtNama As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriode As System.Windows.Forms.Label
    Friend WithEvents txtPeriode As System.Windows.Forms.TextBox
    Friend WithEvents lblNominal As System.Windows.Forms.Label
    Friend WithEvents txtNominal As System.Windows.Forms.TextBox
    Friend WithEvents lblAdmin As System.Windows.Forms.Label
    Friend WithEvents txtAdmin As System.Windows.Forms.TextBox
    Friend WithEvents lblDenda As System.Windows.Forms.Label
    Friend WithEvents txtDenda As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents btnBayar As System.Windows.Forms.Button
    Friend WithEvents btnTutup As System.Windows.Forms.Button
End Class
