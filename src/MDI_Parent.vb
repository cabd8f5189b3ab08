' Declares part of the MDI_Parent Windows Forms class: a component container, WithEvents menu
' items, status-strip items and timers, and a set of public and private fields that other members
' of the class or other code can read and write. Because the class is Partial, these members merge
' at compile time with every other declaration of MDI_Parent into one type. The Imports at the top
' bring namespaces into scope for this file only, not for the other partial declarations.
Imports System.data.SqlClient
Imports System.Threading
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.IO.Ports
Imports ExcelLibrary.SpreadSheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' As an IContainer, this field can own components added to it and dispose them together when
    ''' the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method of the class handle these controls' events through a Handles
    ''' clause, and the handlers stay attached if a different control is assigned to the field.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuTBS_Pindah As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProsesJurnalHarianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AktifitasAnggotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabelPerhitunganTabunganBerjangkaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KreditLunasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProsesLaporanKomparatifToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SMSBlastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KolektifPerKolektorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupArusKasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupSandiKesehatanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBJPerubahan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetupKlasifikasi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemuaAnggotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerAnggotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarInternetBankingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJenisTBS As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so a Tick handler can update controls such
    ''' as lblStatus directly, without Invoke; a long-running handler blocks the form while it runs.
    ''' </summary>
    Friend WithEvents TimerReconnect As System.Windows.Forms.Timer
    Friend WithEvents TimerConnection As System.Windows.Forms.Timer
    Friend WithEvents TimerConnect As System.Windows.Forms.Timer
    ''' <summary>
    ''' This status strip holds the label, split button and status label declared after it; their
    ''' placement on the strip is set wherever the items are added, not by the field declarations.
    ''' </summary>
    Friend WithEvents xmpp_strip As System.Windows.Forms.StatusStrip
    Friend WithEvents strip1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents imgStatus As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PerWilayahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKelompok As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabunganBaruToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPOBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoDebetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKolektor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabunganWajibKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarSaldoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLPB_TW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByNoRekeningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortBySaldoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByNoRekeningToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortBySaldoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RekapPerKolektorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailPerKolektorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogAktifitasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TagihanDanPembayaranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrystalReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProsesTagihanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TerimaAngsuranMultiNasabahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarAktivaTetapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopupKovenKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemukanJurnalBermasalahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' In a VB declaration such as "Public a, b As String", the single As clause types every name
    ''' in the list, so all six fields here are String and start as Nothing until assigned.
    ''' </summary>
    Public Kas, Piutang_Bulanan, Piutang_Musiman, Pendapatan_YMH_Diterima, Pendapatan_Bunga, Pendapatan_Denda As String
    Public Pendapatan_Adm, Tab_Wajib, Simpanan_Sukarela, By_Bunga_SS, Deposito, By_Bunga_deposito As String
    Public Biaya_Stok, Laba_Ditahan As String
    Public SimpananPokok As String
    Public SimpananWajib As String
    Public SimpananSukarela As String
    Public TBB As String
    Public Bunga_TBB As String
    Public KRK As String
    Public Bunga_KRK As String
    Public Denda_KRK As String
    Public Bunga_Giro As String
    Public Materai As String
    Public Notaris As String
    Public Asuransi As String
    Public Pajak_Bunga As String
    ''' <summary>
    ''' Unlike the String fields around it, this one is Double, so it starts at 0 rather than
    ''' Nothing and any code reading it does arithmetic directly without parsing text.
    ''' </summary>
    Public Pajak_Bunga_Deposito As Double
    Public PPOB As String
    Public PPPOB As String

    Private NoAnggota As Integer
    ''' <summary>
    ''' The shared As clause makes SP, SW and SS all Double, each starting at 0.
    ''' </summary>
    Private SP, SW, SS As Double
    Private Jumlah As Double
    Private Bulan_Saham As Double
    ''' <summary>
    ''' Starts False; as a Private field, only code inside MDI_Parent can change it.
    ''' </summary>
    Private Logout As Boolean

    ''' <summary>
    ''' Both flags are Public and start False, so any code holding a reference to the form can set
    ''' or read them.
    ''' </summary>
    Public ClosetoUpdate As Boolean
    Public XMPP_Status As Boolean

    ''' <summary>
    ''' These three String fields start as Nothing, so code reading them before assignment must
    ''' handle a null value.
    ''' </summary>
    Private Lattest As String
    Private Link As String
    Private Note As String

    ''' <summary>
    ''' Private Boolean that starts False until code in the class sets it.
    ''' </summary>
    Private Tagihan_Exist As Boolean

End Class
