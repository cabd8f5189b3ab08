' Partial Windows Forms class holding the working state of an installment payment form: dates,
' counters, balances, rates and flags, plus the designer's control fields and disposal. The
' constructor does nothing but call InitializeComponent, and Dispose releases the components
' container before the base form's own cleanup.
Imports System.data
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PB_Angsuran
    Inherits System.Windows.Forms.Form

    Public Status, Count_Bunga, Count_Denda As String
    Dim Tanggal_Angsuran, Tanggal_Toleransi As DateTime
    Dim Toleransi, No_Angsuran, Keterlambatan, Sisa, Sisa2, Pinjaman As Double
    Dim Suku_Bunga As Decimal
    ''' <summary>
    ''' Field initializers run when the form instance is created, so the penalty percentage is read
    ''' from settings once per form; a later settings change does not reach an already open form.
    ''' </summary>
    Dim Persen_Denda As Decimal = My.Settings.PB_Denda
    Dim Angsuran, Bunga, Denda, Minimum, Pokok, Jumlah As Double
    Dim Sisa_Awal, Pokok_Awal As Double
    Dim Status_Bunga_Denda As Boolean
    Dim Realisasi As DateTime
    Dim Jumlah_Angsuran, Nomor_Angsuran, LastAngsuran As Integer
    Dim Tunggakan, TunggakanLalu As Double
    Dim TBS_NoTrx, strTBS_Rek As String
    Dim Saldo_Lalu, Saldo As Double
    Public Status_Transaksi As String
    Dim Max_Angsuran As Integer
    Dim Anuitas As Double
    ''' <summary>
    ''' Each new form instance starts with this flag False.
    ''' </summary>
    Dim Ubah_Anuitas As Boolean = False
    Dim TelegramID As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components may also be Nothing when the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtKeterangan As System.Windows.Forms.TextBox
    Friend WithEvents txtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtLastPay As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboAkun As System.Windows.Forms.ComboBox
    Friend WithEvents lblMinimum As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTagihan As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPelunasan As System.Windows.Forms.LinkLabel
    Friend WithEvents txtBunga1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAngsuran1 As System.Windows.Forms.TextBox
End Class
