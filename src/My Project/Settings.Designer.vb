'------------------------------------------------------------------------------
' Settings of SP: every setting is User-scoped because the program assigns them.
' Generated from Settings.settings.
'------------------------------------------------------------------------------

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Mono's settings provider writes a setting that was never read as empty, so every value
        ''' is read once before it is saved.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Properties
                Dim Value As Object = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Agama() As String
            Get
                Return CType(Me("Agama"), String)
            End Get
            Set(value As String)
                Me("Agama") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Alamat() As String
            Get
                Return CType(Me("Alamat"), String)
            End Get
            Set(value As String)
                Me("Alamat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Kota() As String
            Get
                Return CType(Me("Kota"), String)
            End Get
            Set(value As String)
                Me("Kota") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Pekerjaan() As String
            Get
                Return CType(Me("Pekerjaan"), String)
            End Get
            Set(value As String)
                Me("Pekerjaan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Provinsi() As String
            Get
                Return CType(Me("Provinsi"), String)
            End Get
            Set(value As String)
                Me("Provinsi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("SQL Server Authentication")>
        Public Property Authentication() As String
            Get
                Return CType(Me("Authentication"), String)
            End Get
            Set(value As String)
                Me("Authentication") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("sa")>
        Public Property UserID() As String
            Get
                Return CType(Me("UserID"), String)
            End Get
            Set(value As String)
                Me("UserID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set(value As String)
                Me("Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public Property Server() As String
            Get
                Return CType(Me("Server"), String)
            End Get
            Set(value As String)
                Me("Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("SP.db")>
        Public Property DBName() As String
            Get
                Return CType(Me("DBName"), String)
            End Get
            Set(value As String)
                Me("DBName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Auto_Print() As Boolean
            Get
                Return CType(Me("Auto_Print"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Auto_Print") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property AutoNum() As Boolean
            Get
                Return CType(Me("AutoNum"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutoNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AutoUpdate() As Boolean
            Get
                Return CType(Me("AutoUpdate"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutoUpdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("SP.Bak")>
        Public Property Backup() As String
            Get
                Return CType(Me("Backup"), String)
            End Get
            Set(value As String)
                Me("Backup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BckImage() As String
            Get
                Return CType(Me("BckImage"), String)
            End Get
            Set(value As String)
                Me("BckImage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Stretch")>
        Public Property Layout() As String
            Get
                Return CType(Me("Layout"), String)
            End Get
            Set(value As String)
                Me("Layout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BPD_VA() As String
            Get
                Return CType(Me("BPD_VA"), String)
            End Get
            Set(value As String)
                Me("BPD_VA") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BPD_HashKey() As String
            Get
                Return CType(Me("BPD_HashKey"), String)
            End Get
            Set(value As String)
                Me("BPD_HashKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BPD_ByAntarRek() As String
            Get
                Return CType(Me("BPD_ByAntarRek"), String)
            End Get
            Set(value As String)
                Me("BPD_ByAntarRek") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BPD_ByAntarBank() As String
            Get
                Return CType(Me("BPD_ByAntarBank"), String)
            End Get
            Set(value As String)
                Me("BPD_ByAntarBank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BPD_TransferLimit() As String
            Get
                Return CType(Me("BPD_TransferLimit"), String)
            End Get
            Set(value As String)
                Me("BPD_TransferLimit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Locked")>
        Public Property Data_Awal() As String
            Get
                Return CType(Me("Data_Awal"), String)
            End Get
            Set(value As String)
                Me("Data_Awal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1101")>
        Public Property DefaultKas() As String
            Get
                Return CType(Me("DefaultKas"), String)
            End Get
            Set(value As String)
                Me("DefaultKas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DSN() As Boolean
            Get
                Return CType(Me("DSN"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DSN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ESC_Command() As String
            Get
                Return CType(Me("ESC_Command"), String)
            End Get
            Set(value As String)
                Me("ESC_Command") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Control")>
        Public Property FormColour() As Global.System.Drawing.Color
            Get
                Return CType(Me("FormColour"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("FormColour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KodeCabang() As String
            Get
                Return CType(Me("KodeCabang"), String)
            End Get
            Set(value As String)
                Me("KodeCabang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property IDKomputer() As String
            Get
                Return CType(Me("IDKomputer"), String)
            End Get
            Set(value As String)
                Me("IDKomputer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property JID_Sender() As String
            Get
                Return CType(Me("JID_Sender"), String)
            End Get
            Set(value As String)
                Me("JID_Sender") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property JID_Password() As String
            Get
                Return CType(Me("JID_Password"), String)
            End Get
            Set(value As String)
                Me("JID_Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property JID_Reciever() As String
            Get
                Return CType(Me("JID_Reciever"), String)
            End Get
            Set(value As String)
                Me("JID_Reciever") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Koperasi() As Boolean
            Get
                Return CType(Me("Koperasi"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Koperasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KRK_Adm() As String
            Get
                Return CType(Me("KRK_Adm"), String)
            End Get
            Set(value As String)
                Me("KRK_Adm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KRK_Pajak_Giro() As String
            Get
                Return CType(Me("KRK_Pajak_Giro"), String)
            End Get
            Set(value As String)
                Me("KRK_Pajak_Giro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KRK_Bunga() As Decimal
            Get
                Return CType(Me("KRK_Bunga"), Decimal)
            End Get
            Set(value As Decimal)
                Me("KRK_Bunga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KRK_Bunga_Giro() As Decimal
            Get
                Return CType(Me("KRK_Bunga_Giro"), Decimal)
            End Get
            Set(value As Decimal)
                Me("KRK_Bunga_Giro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_BM() As Decimal
            Get
                Return CType(Me("PB_BM"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PB_BM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_BT() As Decimal
            Get
                Return CType(Me("PB_BT"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PB_BT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBJ_Bunga() As Decimal
            Get
                Return CType(Me("TBJ_Bunga"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBJ_Bunga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Bunga() As Decimal
            Get
                Return CType(Me("TBS_Bunga"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Bunga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_Otorisasi() As Decimal
            Get
                Return CType(Me("PB_Otorisasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PB_Otorisasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KRK_Otorisasi() As Decimal
            Get
                Return CType(Me("KRK_Otorisasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("KRK_Otorisasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Otorisasi() As Decimal
            Get
                Return CType(Me("TBS_Otorisasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Otorisasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBJ_Otorisasi() As Decimal
            Get
                Return CType(Me("TBJ_Otorisasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBJ_Otorisasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBB_Otorisasi() As Decimal
            Get
                Return CType(Me("TBB_Otorisasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBB_Otorisasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_Denda() As Decimal
            Get
                Return CType(Me("PB_Denda"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PB_Denda") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Angsuran")>
        Public Property PB_Perhitungan_Denda() As String
            Get
                Return CType(Me("PB_Perhitungan_Denda"), String)
            End Get
            Set(value As String)
                Me("PB_Perhitungan_Denda") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Toleransi() As Integer
            Get
                Return CType(Me("Toleransi"), Integer)
            End Get
            Set(value As Integer)
                Me("Toleransi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property Pembulatan() As Decimal
            Get
                Return CType(Me("Pembulatan"), Decimal)
            End Get
            Set(value As Decimal)
                Me("Pembulatan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Saldo_Minimum() As Decimal
            Get
                Return CType(Me("TBS_Saldo_Minimum"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Saldo_Minimum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Saldo_Minimum_Bunga() As Decimal
            Get
                Return CType(Me("TBS_Saldo_Minimum_Bunga"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Saldo_Minimum_Bunga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_SMS_Min() As Decimal
            Get
                Return CType(Me("TBS_SMS_Min"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_SMS_Min") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Administrasi() As Decimal
            Get
                Return CType(Me("TBS_Administrasi"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Administrasi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Potongan() As Decimal
            Get
                Return CType(Me("TBS_Potongan"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBS_Potongan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBJ_Pajak_Min() As Decimal
            Get
                Return CType(Me("TBJ_Pajak_Min"), Decimal)
            End Get
            Set(value As Decimal)
                Me("TBJ_Pajak_Min") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PLNUpselling() As Decimal
            Get
                Return CType(Me("PLNUpselling"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PLNUpselling") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PulsaUpselling() As Decimal
            Get
                Return CType(Me("PulsaUpselling"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PulsaUpselling") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PostpaidUpselling() As Decimal
            Get
                Return CType(Me("PostpaidUpselling"), Decimal)
            End Get
            Set(value As Decimal)
                Me("PostpaidUpselling") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MoPulUser() As String
            Get
                Return CType(Me("MoPulUser"), String)
            End Get
            Set(value As String)
                Me("MoPulUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MoPulKey() As String
            Get
                Return CType(Me("MoPulKey"), String)
            End Get
            Set(value As String)
                Me("MoPulKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PPOB_DevMode() As Boolean
            Get
                Return CType(Me("PPOB_DevMode"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PPOB_DevMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PPOBAutostart() As Boolean
            Get
                Return CType(Me("PPOBAutostart"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PPOBAutostart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PPOBAutoCut() As Boolean
            Get
                Return CType(Me("PPOBAutoCut"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PPOBAutoCut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Printer_Passbook() As String
            Get
                Return CType(Me("Printer_Passbook"), String)
            End Get
            Set(value As String)
                Me("Printer_Passbook") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PrinterPPOB() As String
            Get
                Return CType(Me("PrinterPPOB"), String)
            End Get
            Set(value As String)
                Me("PrinterPPOB") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("40")>
        Public Property PrinterPPOB_CPL() As Integer
            Get
                Return CType(Me("PrinterPPOB_CPL"), Integer)
            End Get
            Set(value As Integer)
                Me("PrinterPPOB_CPL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_Baris() As Integer
            Get
                Return CType(Me("PB_Baris"), Integer)
            End Get
            Set(value As Integer)
                Me("PB_Baris") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBB_Baris() As Integer
            Get
                Return CType(Me("TBB_Baris"), Integer)
            End Get
            Set(value As Integer)
                Me("TBB_Baris") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TBS_Baris() As Integer
            Get
                Return CType(Me("TBS_Baris"), Integer)
            End Get
            Set(value As Integer)
                Me("TBS_Baris") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Port_SMS() As String
            Get
                Return CType(Me("Port_SMS"), String)
            End Get
            Set(value As String)
                Me("Port_SMS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Send_SMS() As Boolean
            Get
                Return CType(Me("Send_SMS"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Send_SMS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Pusat() As Boolean
            Get
                Return CType(Me("Pusat"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Pusat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TBBPembulatan() As Boolean
            Get
                Return CType(Me("TBBPembulatan"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TBBPembulatan") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Bulanan")>
        Public Property TBBPerhitunganBunga() As String
            Get
                Return CType(Me("TBBPerhitunganBunga"), String)
            End Get
            Set(value As String)
                Me("TBBPerhitunganBunga") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Advanced")>
        Public Property Mode() As String
            Get
                Return CType(Me("Mode"), String)
            End Get
            Set(value As String)
                Me("Mode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property PB_Last_Adm() As String
            Get
                Return CType(Me("PB_Last_Adm"), String)
            End Get
            Set(value As String)
                Me("PB_Last_Adm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PB_Last_Jenis() As String
            Get
                Return CType(Me("PB_Last_Jenis"), String)
            End Get
            Set(value As String)
                Me("PB_Last_Jenis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("None")>
        Public Property Theme() As String
            Get
                Return CType(Me("Theme"), String)
            End Get
            Set(value As String)
                Me("Theme") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/")>
        Public Property Web() As String
            Get
                Return CType(Me("Web"), String)
            End Get
            Set(value As String)
                Me("Web") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property XMPP_Auth() As Boolean
            Get
                Return CType(Me("XMPP_Auth"), Boolean)
            End Get
            Set(value As Boolean)
                Me("XMPP_Auth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8999/v1/legacy/index")>
        Public Property PPOB_URL() As String
            Get
                Return CType(Me("PPOB_URL"), String)
            End Get
            Set(value As String)
                Me("PPOB_URL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8999/api/v1/bill/check")>
        Public Property PPOB_URL_Bill() As String
            Get
                Return CType(Me("PPOB_URL_Bill"), String)
            End Get
            Set(value As String)
                Me("PPOB_URL_Bill") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8999/api/updater/SPKSP")>
        Public Property Update_URL() As String
            Get
                Return CType(Me("Update_URL"), String)
            End Get
            Set(value As String)
                Me("Update_URL") = value
            End Set
        End Property

    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.SP.My.MySettings
            Get
                Return Global.SP.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
