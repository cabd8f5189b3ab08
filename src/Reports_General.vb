' Shows a Crystal report in a viewer form and fills in the report's parameter fields before it is
' displayed. The designer part builds the viewer and three buttons. The close button is the form's
' cancel button and carries DialogResult Cancel, so Escape triggers it. GET_PARAMETER works on the
' shared report object cryRpt in a fixed order: it calls GET_System, then sets header parameters
' common to every report, then user parameters for one user level, and last the parameters chosen
' by the shared ReportType string. Values come from shared variables and from text boxes on other
' forms' default instances, read at the moment of the call.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Reports_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only builds the controls through InitializeComponent, and the viewer starts with no report
    ''' (ActiveViewIndex -1).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' when the object is finalized.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reports_General))
        Me.CR = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.btnTutup = New System.Windows.Forms.Button
        Me.btnLayout = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CR
        '
        Me.CR.ActiveViewIndex = -1
        Me.CR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CR.DisplayGroupTree = False
        Me.CR.Location = New System.Drawing.Point(0, 31)
        Me.CR.Name = "CR"
        Me.CR.SelectionFormula = ""
        Me.CR.ShowRefreshButton = False
        Me.CR.Size = New System.Drawing.Size(934, 490)
        Me.CR.TabIndex = 0
        Me.CR.ViewTimeSelectionFormula = ""
        '
        'btnTutup
        '
        Me.btnTutup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTutup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnTutup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTutup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTutup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutup.ForeColor = System.Drawing.Color.Black
        Me.btnTutup.Image = CType(resources.GetObject("btnTutup.Image"), System.Drawing.Image)
        Me.btnTutup.Location = New System.Drawing.Point(433, 241)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(69, 39)
        Me.btnTutup.TabIndex = 236
        Me.btnTutup.Text = "&Tutup"
        Me.btnTutup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTutup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'btnLayout
        '
        Me.btnLayout.Location = New System.Drawing.Point(0, 2)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(75, 23)
        Me.btnLayout.TabIndex = 238
        Me.btnLayout.Text = "Layout"
        Me.btnLayout.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(81, 2)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 239
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Reports_General
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnTutup
        Me.ClientSize = New System.Drawing.Size(934, 521)
        Me.Controls.Add(Me.btnLayout)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.CR)
        Me.Controls.Add(Me.btnTutup)
        Me.Name = "Reports_General"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Report"
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach to the viewer and button events;
    ''' InitializeComponent assigns each of these fields.
    ''' </summary>
    Friend WithEvents CR As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button

    ''' <summary>
    ''' Fills the parameter fields of cryRpt, so cryRpt must already hold a report whose parameter
    ''' names match the ones looked up here. Each parameter follows the same four steps: find the
    ''' definition by name, take its CurrentValues, add one discrete value and write the collection
    ''' back with ApplyCurrentValues. The value is added to whatever CurrentValues already holds, so
    ''' a second call on the same report adds a further value rather than replacing the first.
    ''' </summary>
    Sub GET_PARAMETER()
        ' The definitions collection is kept in a shared field and reused by every lookup below.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields

        ' Called before Naper, Alamat and Telpon are read, so the header parameters get whatever
        ' shared state is in place once GET_System returns.
        Call GET_System()

        ' Naper, Alamat and Telpon are set unconditionally for every ReportType.
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = (Naper)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = (Alamat)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New ParameterDiscreteValue
        crParameterDiscreteValue.Value = (Telpon)
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Compares the shared UserLevel with one literal string. Only that level gets the
        ' logged-in User_ID and Username passed in; every other level leaves these two parameters
        ' untouched at this point.
        If UserLevel = "Bag. Tabungan" Then
            crParameterFieldLocation = crParameterFieldDefinitions.Item("UserID")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = (User_ID)
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
            crParameterValues = crParameterFieldLocation.CurrentValues
            crParameterDiscreteValue = New ParameterDiscreteValue
            crParameterDiscreteValue.Value = (Username)
            crParameterValues.Add(crParameterDiscreteValue)
            crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End If

        ' ReportType chooses the extra parameters. The per-user cases run after the UserLevel
        ' block, so for a matching user level UserName, and for three cases UserID too, receives a
        ' value in both places within one call. A ReportType that matches no case adds nothing
        ' beyond the parameters above.
        Select Case ReportType

            Case "PB Angsuran Per User"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                ' The text is read from the other form's default instance when this line runs, so
                ' that form's box must still hold the chosen user.
                crParameterDiscreteValue.Value = (PB_Angsuran_Per_User.txtUsername.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            Case "TBS Transaksi Per User"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserID")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (TBS_Transaksi_Per_User.txtUserID.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (TBS_Transaksi_Per_User.txtUsername.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            Case "TBB Transaksi Per User"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserID")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (TBB_Transaksi_Per_User.txtUserID.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (TBB_Transaksi_Per_User.txtUsername.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            Case "KRK Transaksi Per User"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserID")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (KRK_Transaksi_Per_User.txtUserID.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("UserName")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (KRK_Transaksi_Per_User.txtUsername.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            ' The Saldo value here comes from Last_Saldo on KRK_Transaksi_Per_Nasabah. The
            ' Rekening Koran case below reads the same member from KRK_Rekening_Koran instead, and
            ' both cases pass the shared Kabag_Kredit.
            Case "KRK Transaksi Per Nasabah"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Kabag_Kredit")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Kabag_Kredit)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (KRK_Transaksi_Per_Nasabah.Last_Saldo)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

            Case "KRK Rekening Koran"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Kabag_Kredit")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Kabag_Kredit)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Saldo")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (KRK_Rekening_Koran.Last_Saldo)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End Select
        'PARAMETER UNTUK REPORT MODUL SAHAM
        Select Case ReportType
            ' These share-report names differ from every name in the first Select, so across the
            ' two blocks at most one branch runs in a call.
            Case "Bulan Saham"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Tahun")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                ' The year goes in as the raw TextBox text with no number check here, so the
                ' report receives exactly what was typed.
                crParameterDiscreteValue.Value = (Saham_Bulanan.txtTahun.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            Case "Tahun Saham"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Tahun")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Saham_Tahunan.txtTahun.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
            ' This is the only share case with three parameters: the year, Simpanan and Jasa, each
            ' copied as text from Saham_Pembagian.
            Case "Pembagian Saham"
                crParameterFieldLocation = crParameterFieldDefinitions.Item("Tahun")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Saham_Pembagian.txtTahun.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Simpanan")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Saham_Pembagian.txtSimpanan.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                crParameterFieldLocation = crParameterFieldDefinitions.Item("Jasa")
                crParameterValues = crParameterFieldLocation.CurrentValues
                crParameterDiscreteValue = New ParameterDiscreteValue
                crParameterDiscreteValue.Value = (Saham_Pembagian.txtJasa.Text)
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        End Select
    End Sub
End Class
