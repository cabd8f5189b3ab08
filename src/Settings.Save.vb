' Saves the settings form. btnSave_Click copies the form's controls into My.Settings and persists
' them. It then mirrors a subset into the My_Setting and System tables and rebuilds the
' TBB_Bunga_Bulanan view from one of four SQL script files. Two interest values are asked about
' first, because a Yes also rewrites those values on every saver row in TBS_Nasabah. The other
' handlers fill in paths, colours and layout, and some of them save straight away instead of
' waiting for btnSave_Click. Database errors are shown in a message box, and the handler carries
' on with the next step.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only a change to the minimum-balance text brings up the prompt below; if the text is
        ' unchanged, nothing in TBS_Nasabah is touched.
        If Not TBS_Min_Bunga = txtTBS_Min_Bunga.Text Then
            ' The button flags add up as AbortRetryIgnore (2) plus OkCancel (1) = 3, which is the
            ' YesNoCancel set, so the reply is Yes, No or Cancel; Question only adds the icon.
            Msg = MsgBox("Saldo Minimum Bunga Berubah. Update Semua Nasabah Tabungan?", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel)
            ' Cancel leaves the handler before anything is written, including all of the settings
            ' further down.
            If Msg = MsgBoxResult.Cancel Then Exit Sub
            If Msg = MsgBoxResult.Yes Then
                My.Settings.TBS_Saldo_Minimum_Bunga = txtTBS_Min_Bunga.Text
                With New SqlCommand
                    .Connection = CONN.Open
                    ' There is no WHERE clause, so every saver in TBS_Nasabah gets the new minimum
                    ' balance. A failure is reported, while the local setting
                    ' keeps the new value.
                    .CommandText = "UPDATE TBS_Nasabah SET Saldo_Min_Bunga=@Saldo_Min_Bunga"
                    .Parameters.AddWithValue("@Saldo_Min_Bunga", My.Settings.TBS_Saldo_Minimum_Bunga)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("ERROR Saving Saldo_Min_Bunga " & ex.Message, MsgBoxStyle.Critical)
                    End Try
                End With
            ElseIf Msg = MsgBoxResult.No Then
                ' No keeps the new minimum in the local settings only, and existing saver rows
                ' keep their old value.
                My.Settings.TBS_Saldo_Minimum_Bunga = txtTBS_Min_Bunga.Text
            End If
        End If
        If Not TBS_Suku_Bunga = txtTBS_Bunga.Text Then
            ' This prompt offers only Yes and No.
            Msg = MsgBox("Suku Bunga Tabungan Berubah. Ubah Suku Bunga Semua Nasabah Tabungan?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
            If Msg = MsgBoxResult.Cancel Then Exit Sub
            If Msg = MsgBoxResult.Yes Then
                My.Settings.TBS_Bunga = txtTBS_Bunga.Text
                With New SqlCommand
                    .Connection = CONN.Open
                    ' Yes rewrites the rate for every saver. Any error is reported.
                    .CommandText = "UPDATE TBS_Nasabah SET Suku_Bunga=@Suku_Bunga"
                    .Parameters.AddWithValue("@Suku_Bunga", My.Settings.TBS_Bunga)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("ERROR Saving Suku_Bunga " & ex.Message, MsgBoxStyle.Critical)
                    End Try
                End With
            End If
        End If

        ' This line runs whatever the reply above, so No still changes the local rate and only
        ' skips the saver update; e.g. rate text 3 changed to 4 and answered No gives
        ' My.Settings.TBS_Bunga = 4 while the TBS_Nasabah rows keep 3.
        My.Settings.TBS_Bunga = txtTBS_Bunga.Text
        ' The lines from here to the Save call only change My.Settings in memory; nothing reaches
        ' disk until Save runs.
        My.Settings.TBS_Saldo_Minimum = txtTBS_Min_Saldo.Text
        My.Settings.TBS_Administrasi = txtTbs_Administrasi.Text

        'Tampilan Program
        My.Settings.FormColour = Me.BackColor
        My.Settings.BckImage = txtBackImage.Text
        My.Settings.Layout = cboLayout.Text
        My.Settings.Auto_Print = chkPrint.Checked
        My.Settings.Backup = txtBackup.Text

        'Nasabah / Pegawai
        My.Settings.Mode = cboMode.Text
        My.Settings.Data_Awal = cboDataAwal.Text
        My.Settings.Alamat = txtAlamat.Text
        My.Settings.Kota = txtKota.Text
        My.Settings.Provinsi = txtProvinsi.Text
        My.Settings.Pekerjaan = txtPekerjaan.Text
        My.Settings.Agama = txtAgama.Text
        My.Settings.AutoNum = chkAutoNum.Checked
        My.Settings.Port_SMS = txtSMS_Port.Text
        ' CheckState keeps all three check-box states, not just checked or unchecked.
        My.Settings.Send_SMS = chkSMS.CheckState

        'Pinjaman Piutang
        My.Settings.PB_Denda = txtPBDenda.Text
        My.Settings.Toleransi = txtPBToleransi.Text
        My.Settings.PB_BM = txtPBBM.Text
        My.Settings.PB_BT = txtPBBT.Text
        My.Settings.PB_Perhitungan_Denda = cboAngsur.Text
        My.Settings.TBJ_Bunga = txtTBJBunga.Text
        My.Settings.TBJ_Pajak_Min = txtTBJ_Pajak_Min.Text

        'System
        My.Settings.KodeCabang = txtKodeCabang.Text
        My.Settings.IDKomputer = txtIDKomputer.Text
        My.Settings.Pusat = chkPusat.Checked
        My.Settings.AutoUpdate = chkAutoUpdate.CheckState
        My.Settings.Pembulatan = cboPembulatan.Text
        My.Settings.KRK_Adm = txtKRK_Adm.Text
        My.Settings.KRK_Bunga = txtKRK_Bunga.Text
        My.Settings.KRK_Bunga_Giro = txtKRK_Bunga_Giro.Text
        My.Settings.KRK_Pajak_Giro = txtKRK_Pajak.Text
        My.Settings.TBBPerhitunganBunga = cboTBBPerhitunganBunga.Text
        My.Settings.TBBPembulatan = chkTBBPembulatan.CheckState
        My.Settings.Printer_Passbook = cboPrinterPassbook.Text
        My.Settings.ESC_Command = cboESC_Command.Text
        My.Settings.TBS_Baris = txtTBSBaris.Text
        My.Settings.TBB_Baris = txtTBBBaris.Text
        My.Settings.PB_Baris = txtPBBaris.Text
        My.Settings.DSN = chkDSN.CheckState
        'Jika Ada Tambahan My.settings Tolong Disisipkan sebelum My.Settings.Save()
        My.Settings.TBS_SMS_Min = txtTBS_SMS_Min.Text
        My.Settings.PB_Otorisasi = txtPB_Otorisasi.Text
        My.Settings.KRK_Otorisasi = txtKRK_Otorisasi.Text
        My.Settings.TBS_Otorisasi = txtTBS_Otorisasi.Text
        My.Settings.TBJ_Otorisasi = txtTBJ_Otorisasi.Text
        My.Settings.TBB_Otorisasi = txtTBB_Otorisasi.Text

        'XMPP 
        My.Settings.XMPP_Auth = chkXMPP_Auth.CheckState
        My.Settings.JID_Sender = txtJID_Sender.Text
        My.Settings.JID_Password = txtJID_Password.Text
        My.Settings.JID_Reciever = txtJID_Reciever.Text

        'PPOB
        My.Settings.PPOB_DevMode = CInt(chkPPOB_DevMode.CheckState)
        My.Settings.MoPulUser = txtMoPulUser.Text
        My.Settings.MoPulKey = txtMoPulKey.Text
        My.Settings.PostpaidUpselling = txtPostpaidUpselling.Text
        My.Settings.PLNUpselling = txtPLNUpselling.Text
        My.Settings.PulsaUpselling = txtPulsaUpselling.Text
        My.Settings.PrinterPPOB = cboPrinterPPOB.Text
        My.Settings.PrinterPPOB_CPL = txtPrinterPPOB_CPL.Text
        My.Settings.PPOBAutostart = chkAutoStart.CheckState
        My.Settings.PPOBAutoCut = chkAutoCut.CheckState

        'BPD
        My.Settings.BPD_VA = txtBPD_VA.Text
        My.Settings.BPD_HashKey = txtBPD_HashKey.Text
        My.Settings.BPD_ByAntarRek = txtBPD_ByAntarRek.Text
        My.Settings.BPD_ByAntarBank = txtBPD_ByAntarBank.Text
        My.Settings.BPD_TransferLimit = txtBPD_TransferLimit.Text

        ' Persists every value above before any database step, so a failure below does not undo
        ' the local save.
        My.Settings.Save()

        With New SqlCommand
            .Connection = CONN.Open
            ' Holds the rounding flag as 1 or 0 for the TBBPembulatan column.
            Dim TBB_Baris As Integer
            If My.Settings.TBBPembulatan = True Then TBB_Baris = 1 Else TBB_Baris = 0
            Try
                ' Numeric columns are built into the SQL text from
                ' Convert.ToDecimal(...).ToString, and text columns go through parameters. A value
                ' that isn't a number makes Convert.ToDecimal throw while the string is being
                ' built, so the catch reports it and no column of My_Setting changes. SMS receives
                ' the check state as a quoted 0, 1 or 2. TBS_Pajak_Min, TBS_Pajak, TBJ_Pajak and
                ' TBJ_Pajak_Min are read straight from text boxes. With no WHERE clause, every
                ' My_Setting row gets the same values.
                .CommandText = "UPDATE My_Setting SET PB_Denda=" + Convert.ToDecimal(My.Settings.PB_Denda).ToString + ",TBS_Saldo_Minimum =" + Convert.ToDecimal(My.Settings.TBS_Saldo_Minimum).ToString + ", PB_Perhitungan_Denda=@PB_Perhitungan_Denda,Toleransi=@Toleransi, TBS_Saldo_Minimum_Bunga=" + Convert.ToDecimal(My.Settings.TBS_Saldo_Minimum_Bunga).ToString + ",Pembulatan=" + Convert.ToDecimal(My.Settings.Pembulatan).ToString + ", TBBPerhitunganBunga=@TBBPerhitunganBunga,TBBPembulatan=" + Convert.ToDecimal(TBB_Baris).ToString + ",SMS='" & CInt(chkSMS.CheckState) & "', TBS_Pajak_Min=" + Convert.ToDecimal(txtTBS_Pajak_Min.Text).ToString + ",TBS_Pajak=" + Convert.ToDecimal(txtTBS_Pajak.Text).ToString + ", TBJ_Pajak=" + Convert.ToDecimal(txtTBJ_Pajak.Text).ToString + ", TBS_SMS_Min=" + Convert.ToDecimal(My.Settings.TBS_SMS_Min).ToString + ",PB_Otorisasi=" + Convert.ToDecimal(My.Settings.PB_Otorisasi).ToString + ",KRK_Otorisasi=" + Convert.ToDecimal(My.Settings.KRK_Otorisasi).ToString + ", TBS_Otorisasi=" + Convert.ToDecimal(My.Settings.TBS_Otorisasi).ToString + ",TBJ_Otorisasi=" + Convert.ToDecimal(My.Settings.TBJ_Otorisasi).ToString + ",TBB_Otorisasi=" + Convert.ToDecimal(My.Settings.TBB_Otorisasi).ToString + ", TBJ_Pajak_Min=" + Convert.ToDecimal(txtTBJ_Pajak_Min.Text).ToString + ", BPD_VA=@BPD_VA, BPD_HashKey=@BPD_HashKey, BPD_ByAntarRek=@BPD_ByAntarRek, BPD_ByAntarBank=@BPD_ByAntarBank, BPD_TransferLimit=@BPD_TransferLimit, MoPulUser=@MoPulUser, MoPulKey=@MoPulKey, PostpaidUpselling=" + Convert.ToDecimal(My.Settings.PostpaidUpselling).ToString + ", PLNUpselling=" + Convert.ToDecimal(My.Settings.PLNUpselling).ToString + ", PulsaUpselling=" + Convert.ToDecimal(My.Settings.PulsaUpselling).ToString + ""
                ' SqlClient binds parameters by name, so the order of these calls does not have to
                ' follow the SQL.
                .Parameters.AddWithValue("@PB_Perhitungan_Denda", My.Settings.PB_Perhitungan_Denda)
                .Parameters.AddWithValue("@Toleransi", My.Settings.Toleransi)
                .Parameters.AddWithValue("@BPD_ByAntarRek", My.Settings.BPD_ByAntarRek)
                .Parameters.AddWithValue("@BPD_ByAntarBank", My.Settings.BPD_ByAntarBank)
                .Parameters.AddWithValue("@BPD_TransferLimit", My.Settings.BPD_TransferLimit)
                .Parameters.AddWithValue("@TBBPerhitunganBunga", My.Settings.TBBPerhitunganBunga)
                .Parameters.AddWithValue("@BPD_VA", My.Settings.BPD_VA)
                .Parameters.AddWithValue("@BPD_HashKey", My.Settings.BPD_HashKey)
                .Parameters.AddWithValue("@MoPulUser", My.Settings.MoPulUser)
                .Parameters.AddWithValue("@MoPulKey", My.Settings.MoPulKey)
                ' A failure here is reported, and the System update, the view rebuild and the
                ' restart message still follow.
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("ERROR Saving Setting " & ex.Message, MsgBoxStyle.Critical)
            End Try
            Try
                ' The same command object is reused, so the ten parameters from the My_Setting
                ' update have to be removed first.
                .Parameters.Clear()
                ' Updates every System row. The port text is saved even when SMS is unchecked,
                ' because unchecking only disables the text box.
                .CommandText = "UPDATE System SET Port_SMS=@Port_SMS"
                .Parameters.AddWithValue("@Port_SMS", txtSMS_Port.Text)
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("ERROR Saving System " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With

        With New SqlCommand
            Try
                .Connection = CONN.Open
                ' The view is dropped first and one of four scripts then runs in its place. If the
                ' drop fails, for example because the view is absent, the error is shown and the
                ' script below still runs.
                .CommandText = "DROP VIEW [dbo].[TBB_Bunga_Bulanan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The message carries the method name btnSave_Click followed by the error text.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try

            ' The combo text and the rounding box pick the script: Bulanan with rounding uses
            ' TBB_Bunga_Bulanan_Pembulatan.sql, Bulanan without uses TBB_Bunga_Bulanan.sql, and
            ' Tahunan works the same way. Any other combo text matches no branch, so the view
            ' stays dropped.
            If cboTBBPerhitunganBunga.Text = "Bulanan" And chkTBBPembulatan.Checked = True Then
                Try
                    .Connection = CONN.Open
                    ' The path is SQLFile plus "/TBB/…". A missing file makes ReadAllText throw,
                    ' and that is caught and reported the same way as a SQL error.
                    .CommandText = File.ReadAllText(SQLFile + "/TBB/TBB_Bunga_Bulanan_Pembulatan.sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            ElseIf cboTBBPerhitunganBunga.Text = "Bulanan" And chkTBBPembulatan.Checked = False Then
                Try
                    .Connection = CONN.Open
                    .CommandText = File.ReadAllText(SQLFile + "/TBB/TBB_Bunga_Bulanan.sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            ElseIf cboTBBPerhitunganBunga.Text = "Tahunan" And chkTBBPembulatan.Checked = True Then
                Try
                    .Connection = CONN.Open
                    .CommandText = File.ReadAllText(SQLFile + "/TBB/TBB_Bunga_Tahunan_Pembulatan.sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            ElseIf cboTBBPerhitunganBunga.Text = "Tahunan" And chkTBBPembulatan.Checked = False Then
                Try
                    .Connection = CONN.Open
                    .CommandText = File.ReadAllText(SQLFile + "/TBB/TBB_Bunga_Tahunan.sql")
                    .ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                End Try
            End If
        End With
        ' Runs after all of the database steps, whatever their outcome.
        MDI_Parent.Read_My_Setting()
        ' The restart message appears even when errors were reported above.
        Msg = MsgBox("Pengaturan Tersimpan. Silahkan Restart Aplikasi Untuk menerapkan Perubahan.", MsgBoxStyle.Information)
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        Dim ClrDialog As New ColorDialog
        ' These values only seed the dialog's custom-colour palette.
        Dim CustomColors As Integer() = {35071, 39423, 3003, 2457, 52479, _
         56831, 61183, 3822}
        With ClrDialog
            .CustomColors = CustomColors
            ' The dialog opens on the form's current back colour.
            .Color = Me.BackColor
        End With

        If ClrDialog.ShowDialog() = DialogResult.OK Then
            ' On OK the colour is applied at once to the form, three tabs and the parent's menu
            ' and status strips, but it is not saved; btnSave_Click stores Me.BackColor into
            ' FormColour. Cancel leaves everything as it was.
            FormColor = ClrDialog.Color
            Me.BackColor = FormColor
            TabMain.BackColor = FormColor
            Tab_Piutang.BackColor = FormColor
            Tab_TBS.BackColor = FormColor
            Tab_Dep.BackColor = FormColor
            With MDI_Parent
                .MenuStrip.BackColor = FormColor
                .StatusStrip.BackColor = FormColor
            End With
        End If
    End Sub

    Private Sub btnOpen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen2.Click
        ' Creates the backup folder under Documents if it is missing, so the dialog can open
        ' inside it.
        CekDir = My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Simpan Pinjam Backup")
        If CekDir = False Then
            My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Simpan Pinjam Backup")
        End If

        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Simpan Pinjam Backup"
        SaveFileDialog.Filter = "Backup File (*.Bak)|*.Bak"
        SaveFileDialog.FileName = "SP.Bak"

        If SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Only the text box changes here; the Backup setting is written when btnSave_Click
            ' copies txtBackup.
            txtBackup.Text = SaveFileDialog.FileName
            MDI_Parent.Change_Image()
        End If
    End Sub

    Private Sub btnOpen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen3.Click
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures & ""
        OpenFileDialog.Filter = "Image File (*.jpg;*.jpeg;*.bmp;*.png)|*.jpg;*.jpeg;*.bmp;*.png"
        If OpenFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtBackImage.Text = OpenFileDialog.FileName
            ' Unlike most fields, the background image path is written to disk as soon as it is
            ' picked, before Change_Image is called.
            My.Settings.BckImage = txtBackImage.Text
            My.Settings.Save()
            MDI_Parent.Change_Image()
        End If
    End Sub

    Private Sub cboLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayout.SelectedIndexChanged
        ' Each selection change saves the layout immediately, without waiting for btnSave_Click.
        My.Settings.Layout = cboLayout.Text
        My.Settings.Save()
        MDI_Parent.Change_Image()
    End Sub

    Private Sub chkSMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMS.CheckedChanged
        ' Only enables or disables the port box; its value is saved by btnSave_Click either way.
        If chkSMS.Checked = True Then txtSMS_Port.Enabled = True Else txtSMS_Port.Enabled = False
    End Sub

    Private Sub btnFSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFSMS.Click
        ' Shows F_SMS as a child window of MDI_Parent, and Focus moves input to it if it was
        ' already open.
        With F_SMS
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens TBS_Jenis in the same way, as a focused child of MDI_Parent.
        With TBS_Jenis
            .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
