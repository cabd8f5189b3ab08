' Builds the MDI main window's startup and shutdown behaviour. On load it makes the MDI client
' area double-buffered, reads settings and system data, and fills the footer. It then applies
' colours and the background image, checks the database version, and runs the month-start balance
' checks. It may also start the auto-update worker, the XMPP connection and PPOB. Hak_Akses turns
' the current level's permission row into menu Enabled flags. Each query method shares the Reader
' field and a connection from CONN.Open. Closing offers a database backup and can launch the
' updater before ending the process.
Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Hak_Akses row for the current Level and copies each column into a menu's Enabled
    ''' state or into the EditBunga and Editing flags. If several rows match, the last one read
    ''' wins. If none match, every menu keeps its current state.
    ''' </summary>
    Sub Hak_Akses()
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM Hak_Akses WHERE Level = @Level"
            ' Concatenating with an empty string turns a Nothing Level into an empty string, so
            ' the parameter always has a value.
            .Parameters.AddWithValue("@Level", Level & "")
        End With
        Try
            Reader = com.ExecuteReader
            While Reader.Read
                mnuNasabah.Enabled = Reader("Nasabah")
                mnuKreditBulanan.Enabled = Reader("Kredit")
                ' Several menus share one column here and below, so changing one permission column
                ' changes every menu bound to it.
                mnuPBPerpanjang.Enabled = Reader("Kredit")
                mnuTBS.Enabled = Reader("TBS")
                mnuKolektor.Enabled = Reader("Kolektor")
                mnuDeposito.Enabled = Reader("Deposito")
                mnuTBJPerubahan.Enabled = Reader("Deposito")
                mnuAnggota.Enabled = Reader("Anggota")
                mnuUser.Enabled = Reader("Users")
                mnuHakAkses.Enabled = Reader("HakAkses")
                mnuPerusahaan.Enabled = Reader("Perusahaan")
                mnuPengurus.Enabled = Reader("Pengurus")
                'Penomoran 
                mnuPB_Transaksi.Enabled = Reader("PB_Transaksi")
                mnuPB_TW.Enabled = Reader("PB_TW")
                mnuPB_Penyesuaian.Enabled = Reader("PB_Penyesuaian")
                mnuTBS_Transaksi.Enabled = Reader("TBS_Transaksi")
                mnuTBS_Bunga.Enabled = Reader("TBS_Bunga")
                ' TBS_Bunga also drives mnuTBS_Pindah and mnuTBS_Tutup, so those three menus are
                ' always enabled or disabled together.
                mnuTBS_Pindah.Enabled = Reader("TBS_Bunga")
                mnuTBS_Tutup.Enabled = Reader("TBS_Bunga")
                mnuTBJ_Transaksi.Enabled = Reader("TBJ_Transaksi")
                mnuTBJ_Bunga.Enabled = Reader("TBJ_Bunga")
                mnuTBJ_Bunga_List.Enabled = Reader("TBJ_Bunga_List")
                mnuAnggota_Simpanan.Enabled = Reader("Anggota_Simpanan")
                mnuBulan_Saham.Enabled = Reader("Bulan_Saham")
                mnuBKM.Enabled = Reader("BKM")
                mnuBKK.Enabled = Reader("BKK")
                mnuMUT.Enabled = Reader("MUT")
                mnuNonKas.Enabled = Reader("NonKas")
                'Laporan
                mnuLPB_Nasabah.Enabled = Reader("LPB_Nasabah")
                mnuLPB_Nasabah_Jaminan.Enabled = Reader("LPB_Nasabah")
                mnuLPB_Realisasi.Enabled = Reader("LPB_Realisasi")
                mnuLPB_Nominatif.Enabled = Reader("LPB_Nominatif")
                mnuLPB_Angsuran.Enabled = Reader("LPB_Angsuran")
                mnuLPB_JT.Enabled = Reader("LPB_JT")
                mnuLPB_Tunggakan.Enabled = Reader("LPB_Tunggakan")
                mnuLPB_TW.Enabled = Reader("LPB_TW")
                mnuLTBS_Nasabah.Enabled = Reader("LTBS_Nasabah")
                mnuLTBS_NasabahKolektor.Enabled = Reader("LTBS_NasabahKolektor")
                mnuLTBS_Transaksi.Enabled = Reader("LTBS_Transaksi")
                mnuLTBS_Bunga.Enabled = Reader("LTBS_Bunga")
                mnuLTBJ_Nasabah.Enabled = Reader("LTBJ_Nasabah")
                mnuLTBJ_Bunga.Enabled = Reader("LTBJ_Bunga")
                mnuLTBJ_JT.Enabled = Reader("LTBJ_JT")
                mnuLAg_Daftar.Enabled = Reader("LAg_Daftar")
                mnuLAg_Simpanan.Enabled = Reader("LAg_Simpanan")
                mnuLAg_BulanSaham.Enabled = Reader("LAg_BulanSaham")
                mnuLAg_TahunSaham.Enabled = Reader("LAg_TahunSaham")
                mnuLAg_SHU.Enabled = Reader("LAg_SHU")
                mnuLAJUM.Enabled = Reader("LAJUM")
                mnuLABB.Enabled = Reader("LABB")
                mnuLAKeuangan.Enabled = Reader("LAKeuangan")
                'Akuntansi
                mnuPencarian.Enabled = Reader("Pencarian")
                mnuAccountList.Enabled = Reader("AccountList")
                mnuSaldoAwal.Enabled = Reader("SaldoAwal")
                mnuAutoJurnal.Enabled = Reader("AutoJurnal")
                mnuTutupBuku.Enabled = Reader("TutupBuku")
                mnuBatalTutupBuku.Enabled = Reader("BatalTutupBuku")
                'Tool - Backup, Repair Db, Setting
                mnuSetting.Enabled = Reader("Setting")
                mnuServerSetting.Enabled = Reader("ServerSetting")
                mnuMaintenance.Enabled = Reader("Maintenance")
                'Kredit Rekening Koran
                mnuKRK.Enabled = Reader("KRK")
                mnuKRKPerpanjang.Enabled = Reader("KRK")
                mnuKRKTrx.Enabled = Reader("KRK_Transaksi")
                mnuKRKBunga.Enabled = Reader("KRK_Bunga")
                mnuKRKPindah.Enabled = Reader("KRK_Pindah")
                ' For the two report groups, only the drop-down is enabled or disabled, so the
                ' top-level item itself stays clickable.
                mnuLKRK.DropDown.Enabled = Reader("LKRK")
                'Tabungan Bank
                mnuTBB.Enabled = Reader("TBB")
                mnuTBBPerpanjang.Enabled = Reader("TBB")
                mnuTBBTrx.Enabled = Reader("TBB_Transaksi")
                mnuTBBBunga.Enabled = Reader("TBB_Bunga")
                mnuLTBB.DropDown.Enabled = Reader("LTBB")
                'Pengaturan Edit Transaksi
                EditBunga = Reader("Edit_Bunga")
                '' Editing halaman Nasabah & Kredit. Dimaksudkan untuk admin para kolektor.
                Editing = Reader("Editing")
            End While
        Catch ex As Exception
            ' The error message is prefixed with the method name so the message box shows where it
            ' came from.
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub NasabahToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNasabah.Click
        With Nasabah_List
            ' In "Basic" mode the list opens as a separate top-level window; in any other mode it
            ' opens as an MDI child.
            If Mode <> "Basic" Then .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Loads the background from the BckImage setting and falls back to Gambar\Background.jpg under
    ''' the startup folder. The Layout setting "Stretch" or "Center" selects that layout, and any
    ''' other value, including empty, selects Tile. If both loads fail, the current background is
    ''' left unchanged and no message appears.
    ''' </summary>
    Sub Change_Image()
        'Menggunakan Try Catch karena saat Setting:DefaultValue maka Bckimage tdk dpt diupdate lagi (Dlm hal ini otomatis=String.Empty)
        Try
            Me.BackgroundImage = Image.FromFile(My.Settings.BckImage)
            If My.Settings.Layout = "Stretch" Then
                Me.BackgroundImageLayout = ImageLayout.Stretch
            ElseIf My.Settings.Layout = "Center" Then
                Me.BackgroundImageLayout = ImageLayout.Center
            Else
                Me.BackgroundImageLayout = ImageLayout.Tile
            End If
        Catch ex As Exception
            Try
                Me.BackgroundImage = Image.FromFile(Application.StartupPath & "\Gambar\Background.jpg")
                If My.Settings.Layout = "Stretch" Then
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                ElseIf My.Settings.Layout = "Center" Then
                    Me.BackgroundImageLayout = ImageLayout.Center
                Else
                    Me.BackgroundImageLayout = ImageLayout.Tile
                End If
            Catch lc As Exception

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reads DB_Ver from the Ver table into DBVer; with several rows, the last one read is kept. If
    ''' the read fails, it returns before comparing versions. When DBVer is below AppVer and the
    ''' user answers Yes, it opens DB_Upgrade as a child and clicks StartButton, so the upgrade
    ''' starts without a second click.
    ''' </summary>
    Sub CEK_VER()
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM Ver"
        End With
        Try
            Reader = com.ExecuteReader
            While Reader.Read
                DBVer = Reader("DB_Ver").ToString
            End While
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If DBVer < AppVer Then
            Msg = MsgBox("Versi Aplikasi Lebih Besar Dari Versi Database. Upgrade Database Sekarang?", MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                With DB_Upgrade
                    .MdiParent = Me
                    .Show()
                    .Focus()
                    .StartButton.PerformClick()
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks whether the KRK balance transfer still needs to run this month. The first query finds
    ''' KRK_Nasabah rows with Tgl_Buka before Fungsi.GetFirstDayOfMonth of today. The second finds a
    ''' 'Pemindahan Saldo' transaction between the first- and last-day bounds of today's month.
    ''' </summary>
    Sub CEK_KRK()
        Dim Belum_Kredit As Boolean
        Dim Belum_Pindah As Boolean
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Nasabah WHERE Tgl_Buka<'" & Fungsi.GetFirstDayOfMonth(Date.Today.Date) & "'"
        End With
        Try
            Reader = com.ExecuteReader
            If Reader.Read Then
                Belum_Kredit = True
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The same command object is reused, so both the connection and the text are set again
        ' before the second query.
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM KRK_Transaksi WHERE Keterangan='Pemindahan Saldo' AND Tgl_Trx Between '" & Fungsi.GetFirstDayOfMonth(Date.Today.Date) & "' AND '" & Fungsi.GetLastDayOfMonth(Date.Today.Date) & "'"
        End With
        Try
            Reader = com.ExecuteReader
            If Reader.Read Then
                Belum_Pindah = True
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Comparison binds tighter than And, so this reads as Belum_Kredit And (Belum_Pindah =
        ' False). The prompt appears only when the first query found a row and the second found
        ' none. If the second query throws, its flag stays False and the prompt can still appear.
        If Belum_Kredit And Belum_Pindah = False Then
            Msg = MsgBox("Pindahkan Saldo Rekening Koran Bulan Lalu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                With KRK_Pemindahan_Saldo
                    .MdiParent = Me
                    .Show()
                    .Focus()
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as CEK_KRK. Any active TBS_Nasabah row sets the first flag. Any TBS_Transaksi
    ''' with code '1002' within today's month sets the second. Only the first without the second
    ''' offers TBS_Pemindahan_Saldo.
    ''' </summary>
    Sub CEK_TBS()
        Dim Belum_Bunga As Boolean
        Dim Belum_Pindah As Boolean
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Nasabah WHERE Aktif=1"
        End With
        Try
            Reader = com.ExecuteReader
            If Reader.Read Then
                Belum_Bunga = True
            End If
        Catch ex As Exception
            MsgBox("ERROR READ TBS " & ex.Message, MsgBoxStyle.Critical)
        End Try
        With com
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM TBS_Transaksi WHERE Kode_Trx='1002' AND Tgl_Trx Between '" & Fungsi.GetFirstDayOfMonth(Date.Today.Date) & "' AND '" & Fungsi.GetLastDayOfMonth(Date.Today.Date) & "'"
        End With
        Try
            Reader = com.ExecuteReader
            If Reader.Read Then
                Belum_Pindah = True
            End If
        Catch ex As Exception
            MsgBox("ERROR READ TBS Transaksi " & ex.Message, MsgBoxStyle.Critical)
        End Try
        If Belum_Bunga And Belum_Pindah = False Then
            Msg = MsgBox("Pindahkan Saldo Tabungan Sukarela Bulan Lalu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.Yes Then
                With TBS_Pemindahan_Saldo
                    .MdiParent = Me
                    .Show()
                    .Focus()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every activation, not only the first, so CreateDSN.SQL is called again whenever the
    ''' window regains focus while the DSN setting is on.
    ''' </summary>
    Private Sub MDI_Parent_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If My.Settings.DSN = True Then
            CreateDSN.SQL()
        End If
    End Sub

    Private Sub MDI_Parent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close that comes from logging out is cancelled once and the flag is cleared, so the
        ' next close goes through the backup prompt.
        If Logout = True Then
            e.Cancel = True
            Logout = False
        Else
            Dim BackupFile As String
            Dim Nama_Server As String
            ' Stripping ".Bak" and adding it back yields one extension whether or not the setting
            ' had one. For example, "D:\x.Bak" and "D:\x" both become "D:\x.Bak".
            Nama_Server = My.Settings.Backup.Replace(".Bak", "")
            BackupFile = Nama_Server & ".Bak"
            ' The style values add up to 35 (Question 32, AbortRetryIgnore 2, OkCancel 1). The 3
            ' in that sum is YesNoCancel, which is why the code below checks for Yes, No and
            ' Cancel.
            Msg = MsgBox("Backup Database ?", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel)
            ' The old backup file is deleted only when the user picks Yes, so No and Cancel keep it.
            If Msg = MsgBoxResult.Yes AndAlso My.Computer.FileSystem.FileExists(BackupFile) Then
                My.Computer.FileSystem.DeleteFile(BackupFile)
            End If
            If Msg = MsgBoxResult.Yes Then
                Try
                    ' The brackets in the database name and the quotes in the path are doubled so
                    ' that both stay literal inside the T-SQL statement. WITH FORMAT writes a new
                    ' media set to the file.
                    Query("BACKUP Database [" & My.Settings.DBName.Replace("]", "]]") & "] TO DISK='" & BackupFile.Replace("'", "''") & "' WITH FORMAT")
                    If ClosetoUpdate = True Then
                        ' The updater is started before End, because End ends the process at once
                        ' and no code after it runs.
                        System.Diagnostics.Process.Start(Application.StartupPath & "\SP-KSP Update.exe", "")
                        End
                    Else
                        End
                    End If
                Catch ex As Exception

                End Try
            ElseIf Msg = MsgBoxResult.No Then
                If ClosetoUpdate = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\SP-KSP Update.exe", "")
                    End
                Else
                    End
                End If
            ElseIf Msg = MsgBoxResult.Cancel Then
                ' Cancel keeps the window open. A backup that throws falls through without
                ' cancelling, so the form still closes.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub MDI_Parent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim chld As Control

        ' MdiClient's SetStyle is protected, so it is called through reflection to turn on
        ' optimized double buffering. The Paint and Resize handlers are then attached to the same
        ' client area.
        For Each chld In Me.Controls
            If TypeOf chld Is MdiClient Then
                Dim mi = DirectCast(chld, MdiClient).GetType.GetMethod(
                    "SetStyle", Reflection.BindingFlags.Instance Or
                    System.Reflection.BindingFlags.NonPublic)
                mi.Invoke(DirectCast(chld, MdiClient),
                          New Object() {ControlStyles.OptimizedDoubleBuffer, True})
                AddHandler chld.Paint, AddressOf myMdiControlPaint
                AddHandler chld.Resize, AddressOf myMdiControlResize
            End If
        Next

        ' Read_Setting runs both before and after GET_System and GET_Pengurus, so its second pass
        ' sees whatever those two loaded.
        Read_Setting()
        Read_My_Setting()
        GET_System()
        GET_Pengurus()
        Read_Setting()
        FooterLicence.Text = Naper
        FooterCopyRight.Text = "Northwind Software"
        FooterUserName.Text = Username
        FooterUserID.Text = User_ID
        footerWeb.Text = My.Settings.Web
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        BackColor = My.Settings.FormColour
        MenuStrip.BackColor = My.Settings.FormColour
        StatusStrip.BackColor = My.Settings.FormColour
        xmpp_strip.BackColor = My.Settings.FormColour
        ' Drops the first 8 characters of the splash version text. String.Remove throws if that
        ' text is shorter than 8 characters.
        lblVersion.Text = SplashScreen.Version.Text.Remove(0, 8)
        Change_Image()
        CEK_VER()
        If My.Settings.Koperasi = True Then
            mnuAnggota.Visible = True
            mnuAnggota_Simpanan.Visible = True
        Else
            mnuAnggota.Visible = False
            mnuAnggota_Simpanan.Visible = False
        End If
        ' Only the "Locked" value changes anything; this line never makes the menu visible again.
        If My.Settings.Data_Awal = "Locked" Then
            mnuPB_Penyesuaian.Visible = False
        End If
        Fungsi.SELECT_Akun_Startup()
        If My.Settings.AutoUpdate = True Then
            ' The update check runs on the BackgroundWorker thread, so loading continues without
            ' waiting for it.
            BackgroundWorker.RunWorkerAsync()
        End If
        ' Both balance checks run after the version check, so their prompts and child forms appear
        ' after any upgrade prompt.
        CEK_KRK()
        CEK_TBS()
        Read_F_SMS()
        If My.Settings.XMPP_Auth = True Then
            XMPP_Connect()
            xmpp_strip.Visible = True
        Else
            xmpp_strip.Visible = False
        End If
        If My.Settings.PPOBAutostart = True Then
            PPOBToolStripMenuItem.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Closes any earlier connection before creating a new one for jidSender's server and user. It
    ''' then resets _Wait and starts TimerConnect, whose tenth tick decides whether the login
    ''' succeeded. An exception from Open is shown in lblStatus, and the timer still starts.
    ''' </summary>
    Sub XMPP_Connect()
        If xmpp IsNot Nothing Then xmpp.Close()
        xmpp = New agsXMPP.XmppClientConnection(jidSender.Server)
        Try
            xmpp.Open(jidSender.User, JID_Password)
            lblStatus.Text = "Connecting....."
        Catch ex As Exception
            lblStatus.Text = ex.Message.ToString
        End Try
        _Wait = 0
        TimerConnect.Start()
    End Sub
    Private Sub TimerConnect_Tick(sender As Object, e As EventArgs) Handles TimerConnect.Tick
        ' Ticks before the tenth only count up. The result is judged once, when _Wait reaches 10.
        _Wait += 1
        If _Wait = 10 Then
            ' A session counts as up only when the state text is "SessionStarted" and
            ' Authenticated is true. Only then are keep-alive and TimerConnection switched on.
            If xmpp.XmppConnectionState.ToString = "SessionStarted" And xmpp.Authenticated.ToString = "True" Then
                xmpp.KeepAlive = True
                imgStatus.Image = My.Resources.Green_Dot_Small
                TimerConnection.Start()
                XMPP_Status = True
            Else
                imgStatus.Image = My.Resources.Red_Dot_Small
                XMPP_Status = False
            End If
            lblStatus.Text = "Connection Status  : " & xmpp.XmppConnectionState.ToString & ", " & "Authenticated : " & xmpp.Authenticated.ToString

            Dim presence As New agsXMPP.protocol.client.Presence(agsXMPP.protocol.client.ShowType.chat, "Online")
            presence.Type = agsXMPP.protocol.client.PresenceType.available
            ' Presence is sent whether or not the session started.
            xmpp.Send(presence)
            TimerConnect.Stop()
            If xmpp.XmppConnectionState.ToString = "SessionStarted" And xmpp.Authenticated.ToString = "True" Then
            Else
                lblStatus.Text = "Connection Status  : " & xmpp.XmppConnectionState.ToString & ", " & "Authenticated : " & xmpp.Authenticated.ToString
                ' Thread.Sleep blocks the thread handling the tick for three seconds. XMPP_Connect
                ' then resets _Wait and restarts the timer, so failed attempts repeat until a
                ' session starts.
                Threading.Thread.Sleep(3000)
                XMPP_Connect()
            End If


        End If

    End Sub

End Class
