' Declares the designer-side fields of a Windows Forms settings form: its input controls, labels
' and one tab page, plus a few private values the form keeps between events. Fields marked
' WithEvents can be bound to handlers through Handles clauses.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports ExcelLibrary.SpreadSheet
Imports ExcelLibrary
Imports GemBox.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other code in the same assembly read or set these controls directly.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCut As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtBPD_VA As System.Windows.Forms.TextBox
    Friend WithEvents txtBPD_HashKey As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtBPD_ByAntarRek As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox holds its content as a string, so any numeric use needs parsing first.
    ''' </summary>
    Friend WithEvents txtBPD_TransferLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtBPD_ByAntarBank As System.Windows.Forms.TextBox

    Public FormColor As System.Drawing.Color
    ''' <summary>
    ''' Without WithEvents, Handles clauses cannot bind to these dialogs, and they stay Nothing
    ''' until assigned.
    ''' </summary>
    Private OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Private Nota As String
    Private SaveFileDialog As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Class-level Dim means Private; these start at False and 0.0 until set.
    ''' </summary>
    Dim CekDir As Boolean
    Dim TBS_Min_Bunga As Double
    Dim TBS_Suku_Bunga As Double
End Class
