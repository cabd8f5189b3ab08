' Loads configuration from SQL Server tables into this form's shared fields and into My.Settings,
' and draws the MDI client background. Read_Setting fills account-code fields from Settings.
' Read_My_Setting first adds any missing My_Setting columns, then copies that table into
' My.Settings and saves it. Read_F_SMS fetches six SMS templates from SMS_Format, while GET_System
' and GET_Pengurus load company and officer details. Each query gets its connection from CONN.Open
' and shares the class-level Reader or cmdSystem, and the Do While loops leave the last row's
' values in place.
Imports System.Net.WebRequestMethods
Imports agsXMPP.protocol.client
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

#Region "Public Procedures"
    ''' <summary>
    ''' Copies one row of the Settings table into shared fields. With several rows, each row
    ''' overwrites the last. With no rows, the earlier values stay.
    ''' </summary>
    Public Sub Read_Setting()
        Dim query As New SqlCommand
        With query
            .CommandText = "Select * From Settings"
            ' The connection is opened before the Try, so a failure here is not caught by this
            ' method and reaches the caller.
            .Connection = CONN.Open
            Try
                Reader = query.ExecuteReader
                Do While Reader.Read
                    ' Kas comes from the saved user setting, not from the row, and column 0 of the
                    ' row is never read.
                    Kas = My.Settings.DefaultKas
                    ' Columns 1 to 25 are taken by ordinal position, so adding, removing or
                    ' reordering columns in Settings shifts every assignment below. The last three
                    ' are read by name and do not depend on order.
                    Piutang_Bulanan = Reader.GetValue(1)
                    Piutang_Musiman = Reader.GetValue(2)
                    Pendapatan_YMH_Diterima = Reader.GetValue(3)
                    Pendapatan_Bunga = Reader.GetValue(4)
                    Pendapatan_Denda = Reader.GetValue(5)
                    Pendapatan_Adm = Reader.GetValue(6)
                    Tab_Wajib = Reader.GetValue(7)
                    Simpanan_Sukarela = Reader.GetValue(8)
                    By_Bunga_SS = Reader.GetValue(9)
                    Deposito = Reader.GetValue(10)
                    By_Bunga_deposito = Reader.GetValue(11)
                    Biaya_Stok = Reader.GetValue(12)
                    Laba_Ditahan = Reader.GetValue(13)
                    SimpananPokok = Reader.GetValue(14)
                    SimpananWajib = Reader.GetValue(15)
                    SimpananSukarela = Reader.GetValue(16)
                    TBB = Reader.GetValue(17)
                    Bunga_TBB = Reader.GetValue(18)
                    KRK = Reader.GetValue(19)
                    Bunga_KRK = Reader.GetValue(20)
                    Denda_KRK = Reader.GetValue(21)
                    Bunga_Giro = Reader.GetValue(22)
                    Materai = Reader.GetValue(23)
                    Notaris = Reader.GetValue(24)
                    Asuransi = Reader.GetValue(25)
                    Pajak_Bunga = Reader("Pajak_Bunga")
                    PPOB = Reader("PPOB")
                    PPPOB = Reader("PPPOB")
                Loop
            Catch ex As Exception
                ' Any failure in the query or in converting a value lands here, after the message
                ' box opens Conected_Account as an MDI child of this form. Fields assigned before
                ' the failing column keep their new values.
                MsgBox("ERROR READ Connected Account " & ex.Message, MsgBoxStyle.Critical)
                With Conected_Account
                    .MdiParent = Me
                    .Show()
                    .Focus()
                End With
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Brings the My_Setting schema up to date, then mirrors the table into the persisted user
    ''' settings.
    ''' </summary>
    Public Sub Read_My_Setting()
        'Param Baru
        Try
            Dim ins_colTBS_Splited As New SqlCommand
            With ins_colTBS_Splited
                .Connection = CONN.Open
                ' The ALTER runs only when COL_LENGTH returns NULL, meaning the column is absent,
                ' so repeating this at every start is harmless. NOT NULL Default(0) fills existing
                ' rows with 0.
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBS_Splited') IS NULL ALTER TABLE My_Setting ADD [TBS_Splited] decimal(38, 4) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try
        ' Each column addition has its own Try with an empty Catch. A failure on one column, such
        ' as a missing ALTER permission, does not stop the others and is not reported.
        Try
            Dim ins_colPB_Otorisasi As New SqlCommand
            With ins_colPB_Otorisasi
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'PB_Otorisasi') IS NULL ALTER TABLE My_Setting ADD [PB_Otorisasi] Numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try
        Try
            Dim ins_colKRK_Otorisasi As New SqlCommand
            With ins_colKRK_Otorisasi
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'KRK_Otorisasi') IS NULL ALTER TABLE My_Setting ADD [KRK_Otorisasi] Numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try
        Try
            Dim ins_colTBS_Otorisasi As New SqlCommand
            With ins_colTBS_Otorisasi
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBS_Otorisasi') IS NULL ALTER TABLE My_Setting ADD [TBS_Otorisasi] Numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try
        Try
            Dim ins_colTBJ_Otorisasi As New SqlCommand
            With ins_colTBJ_Otorisasi
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBJ_Otorisasi') IS NULL ALTER TABLE My_Setting ADD [TBJ_Otorisasi] Numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try
        Try
            Dim ins_colTBB_Otorisasi As New SqlCommand
            With ins_colTBB_Otorisasi
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBB_Otorisasi') IS NULL ALTER TABLE My_Setting ADD [TBB_Otorisasi] Numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        End Try

        ' This read must follow the column additions. The loop reads the five *_Otorisasi columns
        ' by name, and a missing column makes Item throw, which jumps to the Catch and skips Save.
        Try
            Dim reader_setting As SqlDataReader
            Dim cmd_reader_setting As New SqlCommand
            With cmd_reader_setting
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM My_Setting"
            End With
            reader_setting = cmd_reader_setting.ExecuteReader
            Do While reader_setting.Read
                My.Settings.PB_Denda = reader_setting.Item("PB_Denda")
                My.Settings.TBS_Saldo_Minimum = reader_setting.Item("TBS_Saldo_Minimum")
                My.Settings.PB_Perhitungan_Denda = reader_setting.Item("PB_Perhitungan_Denda")
                My.Settings.Toleransi = reader_setting.Item("Toleransi")
                My.Settings.TBS_Saldo_Minimum_Bunga = reader_setting.Item("TBS_Saldo_Minimum_Bunga")
                My.Settings.Pembulatan = reader_setting.Item("Pembulatan")
                My.Settings.Send_SMS = reader_setting.Item("SMS")
                ' This value goes to a shared field rather than to My.Settings, so it is not
                ' persisted by Save.
                Pajak_Bunga_Deposito = reader_setting.Item("TBJ_Pajak")
                My.Settings.PB_Otorisasi = reader_setting.Item("PB_Otorisasi")
                My.Settings.KRK_Otorisasi = reader_setting.Item("KRK_Otorisasi")
                My.Settings.TBS_Otorisasi = reader_setting.Item("TBS_Otorisasi")
                My.Settings.TBJ_Otorisasi = reader_setting.Item("TBJ_Otorisasi")
                My.Settings.TBB_Otorisasi = reader_setting.Item("TBB_Otorisasi")
                My.Settings.TBJ_Pajak_Min = reader_setting.Item("TBJ_Pajak_Min")
            Loop
            ' Save runs once after the loop. With no rows it still runs and writes back the
            ' unchanged values.
            My.Settings.Save()
        Catch ex As Exception
            MsgBox("ERROR Read My_Setting " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Fills one template field per transaction type while reusing a single command and changing
    ''' only CommandText. Each block stands alone: a missing row yields an empty string, and an
    ''' error yields an empty string plus a message, before the next block runs.
    ''' </summary>
    Public Sub Read_F_SMS()
        Dim cmd_F_SMS As New SqlCommand
        Try
            'TBS_Trx
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='TBS_Trx'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_TBS_Trx = Reader("Format")
            Else
                F_TBS_Trx = ""
            End If
            ' The reader is closed before the next block reuses Reader. A SqlConnection without
            ' MARS accepts only one open data reader, so leaving one open would make the next
            ' ExecuteReader fail if CONN.Open returns the same connection.
            Reader.Close()
        Catch ex As Exception
            F_TBS_Trx = ""
            ' Reader may be Nothing, or may hold an already closed reader from an earlier query,
            ' hence both checks before closing.
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            'TBB_Trx
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='TBB_Trx'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_TBB_Trx = Reader("Format")
            Else
                F_TBB_Trx = ""
            End If
            Reader.Close()
        Catch ex As Exception
            F_TBB_Trx = ""
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            'PB_Trx
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='PB_Trx'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_PB_Trx = Reader("Format")
            Else
                F_PB_Trx = ""
            End If
            Reader.Close()
        Catch ex As Exception
            F_PB_Trx = ""
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            'KRK Trx
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='KRK_Trx'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_KRK_Trx = Reader("Format")
            Else
                F_KRK_Trx = ""
            End If
            Reader.Close()
        Catch ex As Exception
            F_KRK_Trx = ""
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            'TBS Blast
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='TBS_Blast'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_TBS_Blast = Reader("Format")
            Else
                F_TBS_Blast = ""
            End If
            Reader.Close()
        Catch ex As Exception
            F_TBS_Blast = ""
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
        Try
            'PB Blast
            With cmd_F_SMS
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM SMS_Format WHERE Transaksi='PB_Blast'"
            End With
            Reader = cmd_F_SMS.ExecuteReader
            If Reader.Read Then
                F_PB_Blast = Reader("Format")
            Else
                F_PB_Blast = ""
            End If
            Reader.Close()
        Catch ex As Exception
            F_PB_Blast = ""
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MsgBox("ERROR Read SMS_Format " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub myMdiControlPaint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        ' The Background resource is stretched to the form's outer Width and Height, not its
        ' client area, so it scales with the whole window.
        e.Graphics.DrawImage(My.Resources.Background, 0, 0, Me.Width, Me.Height)
    End Sub

    Private Sub myMdiControlResize(sender As Object, e As System.EventArgs)
        ' Resizing invalidates the whole client so the stretched image is redrawn at the new size
        ' rather than only in newly exposed strips. The sender must be an MdiClient, or DirectCast
        ' throws.
        DirectCast(sender, MdiClient).Invalidate()
    End Sub

    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            ' Only ordinals 0 to 3 are read below, so the column order in this SELECT decides
            ' which field gets which value, and Promo is not read.
            .CommandText = "SELECT (NamaPerusahaan),(Unit),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            Do While Reader.Read
                Naper = Reader.GetValue(0)
                BH = Reader.GetValue(1)
                Alamat = Reader.GetValue(2)
                Telpon = Reader.GetValue(3)
            Loop
        Catch ex As Exception
            ' If the query or any conversion fails, all four fields are set to "-", replacing even
            ' values already read from this query.
            Naper = "-"
            BH = "-"
            Alamat = "-"
            Telpon = "-"
            ' The connection is closed here and again after the Try, so it is closed on both
            ' paths. The open above sits outside the Try, so an open failure is not caught here.
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Loads board officer names. It has the same rules as GET_System: the last row wins, and no
    ''' rows leaves the earlier values.
    ''' </summary>
    Public Sub GET_Pengurus()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBL_Pengurus"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            Do While Reader.Read
                ' Columns are read by name, so their order in TBL_Pengurus does not matter. The
                ' Kredit and Simpanan columns map to Kabag_Kredit and Kabag_Simpanan.
                Lokasi = Reader("Lokasi")
                Ketua = Reader("Ketua")
                Sekretaris = Reader("Sekretaris")
                Bendahara = Reader("Bendahara")
                Kabag_Kredit = Reader("Kredit")
                Kabag_Simpanan = Reader("Simpanan")
            Loop
        Catch ex As Exception
            ' On failure all six names become "-", even those already read before the error.
            Lokasi = "-"
            Ketua = "-"
            Sekretaris = "-"
            Bendahara = "-"
            Kabag_Kredit = "-"
            Kabag_Simpanan = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub

#End Region
End Class
