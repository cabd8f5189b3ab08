' Declares the controls, public flags and private loan-amount fields of a designer-generated
' Windows Forms partial class. The constructor builds the controls through InitializeComponent,
' and Dispose releases the designer's component container before the base form tears itself down.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PB_Nasabah
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls. Friend makes them
    ''' reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents txtPK As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboAlokasi As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboSektor As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAsuransi As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNotaris As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnCariAdm As System.Windows.Forms.Button
    Friend WithEvents SuratPerjanjianPinjamanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratPerjanjianPenyerahanJaminanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextLayout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents SuratPengakuanHutangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratKuasaMenjualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratPersetujuanDanKuasaMenjualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratJaminanKuasaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SyaratSyaratFEOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuktiPenyerahanBarangJaminanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratLainLainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents cboKelompok As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNamaKolektor As System.Windows.Forms.TextBox
    Friend WithEvents btnCariKolektor As System.Windows.Forms.Button
    Friend WithEvents txtKolektor As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboAkun As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Public fields like this and Status can be read or set by any caller holding the form
    ''' instance.
    ''' </summary>
    Public Autorizhed As Boolean

    Public Status As String
    ''' <summary>
    ''' A Dim at class level is Private, so only this class can change Saved.
    ''' </summary>
    Dim Saved As Boolean


    Dim JT As Date
    ''' <summary>
    ''' These amounts are Double, so fractional money values are subject to binary floating-point
    ''' rounding.
    ''' </summary>
    Private Pinjaman As Double
    Private Angsuran As Double
    Private Administrasi As Double
    Private Materai As Double
    Private Tabungan_Wajib As Double
    Private Penerimaan As Double

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then every
    ''' WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone. The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
