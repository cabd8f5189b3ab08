''' <summary>
''' Fills the settings screen from My.Settings (and the tax rates from My_Setting, which btnSave
''' writes there only), creates the file dialogs btnOpen2/btnOpen3 use, and closes on btnClose.
''' </summary>
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    Private Sub Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fresh dialogs are created on each load. btnOpen2 and btnOpen3 set them up and show them.
        OpenFileDialog = New OpenFileDialog
        SaveFileDialog = New SaveFileDialog
        Me.BackColor = My.Settings.FormColour

        ' The combos are lists, so each holds the values the program compares against, plus the
        ' stored value when it is not one of them.
        FILL_Combo(cboLayout, My.Settings.Layout, "Stretch", "Center", "Tile")
        FILL_Combo(cboMode, My.Settings.Mode, "Basic", "Advanced")
        FILL_Combo(cboDataAwal, My.Settings.Data_Awal, "On Progress", "Locked")
        ' Pembulatan is numeric, so its text is matched against the list. A stored 25, for
        ' example, is added as a seventh choice and selected.
        FILL_Combo(cboAngsur, My.Settings.PB_Perhitungan_Denda, "Angsuran", "Bunga", "Pinjaman", "Sisa", "Harian Calvarix")
        FILL_Combo(cboPembulatan, My.Settings.Pembulatan.ToString, "1", "10", "50", "100", "500", "1000")
        FILL_Combo(cboTBBPerhitunganBunga, My.Settings.TBBPerhitunganBunga, "Bulanan", "Tahunan")
        ' No items are passed, so this list holds only the stored command, or nothing when that is
        ' empty.
        FILL_Combo(cboESC_Command, My.Settings.ESC_Command)
        Dim Printers As New List(Of String)
        For Each p As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Printers.Add(p)
        Next
        ' A saved printer that is no longer installed still appears, because FILL_Combo adds the
        ' stored name to the installed list.
        FILL_Combo(cboPrinterPassbook, My.Settings.Printer_Passbook, Printers.ToArray)
        FILL_Combo(cboPrinterPPOB, My.Settings.PrinterPPOB, Printers.ToArray)

        'Tampilan Program
        txtBackImage.Text = My.Settings.BckImage
        chkPrint.Checked = My.Settings.Auto_Print
        txtBackup.Text = My.Settings.Backup

        'Nasabah / Pegawai
        txtAlamat.Text = My.Settings.Alamat
        txtKota.Text = My.Settings.Kota
        txtProvinsi.Text = My.Settings.Provinsi
        txtPekerjaan.Text = My.Settings.Pekerjaan
        txtAgama.Text = My.Settings.Agama
        chkAutoNum.Checked = My.Settings.AutoNum
        txtSMS_Port.Text = My.Settings.Port_SMS
        chkSMS.Checked = My.Settings.Send_SMS
        ' Setting Checked raises chkSMS_CheckedChanged only when the value changes, so the port
        ' box is enabled here as well for the unchanged case.
        txtSMS_Port.Enabled = chkSMS.Checked

        'Tabungan: the baselines btnSave compares the boxes with
        TBS_Min_Bunga = My.Settings.TBS_Saldo_Minimum_Bunga
        TBS_Suku_Bunga = My.Settings.TBS_Bunga
        ' Numeric settings become text implicitly here. btnSave later compares these boxes against
        ' the baselines stored just above.
        txtTBS_Min_Bunga.Text = My.Settings.TBS_Saldo_Minimum_Bunga
        txtTBS_Bunga.Text = My.Settings.TBS_Bunga
        txtTBS_Min_Saldo.Text = My.Settings.TBS_Saldo_Minimum
        txtTbs_Administrasi.Text = My.Settings.TBS_Administrasi
        txtTBS_SMS_Min.Text = My.Settings.TBS_SMS_Min

        'Pinjaman Piutang
        txtPBDenda.Text = My.Settings.PB_Denda
        txtPBToleransi.Text = My.Settings.Toleransi
        txtPBBM.Text = My.Settings.PB_BM
        txtPBBT.Text = My.Settings.PB_BT
        txtTBJBunga.Text = My.Settings.TBJ_Bunga
        txtTBJ_Pajak_Min.Text = My.Settings.TBJ_Pajak_Min

        'System
        txtKodeCabang.Text = My.Settings.KodeCabang
        txtIDKomputer.Text = My.Settings.IDKomputer
        chkPusat.Checked = My.Settings.Pusat
        chkAutoUpdate.Checked = My.Settings.AutoUpdate
        txtKRK_Adm.Text = My.Settings.KRK_Adm
        txtKRK_Bunga.Text = My.Settings.KRK_Bunga
        txtKRK_Bunga_Giro.Text = My.Settings.KRK_Bunga_Giro
        txtKRK_Pajak.Text = My.Settings.KRK_Pajak_Giro
        chkTBBPembulatan.Checked = My.Settings.TBBPembulatan
        txtTBSBaris.Text = My.Settings.TBS_Baris
        txtTBBBaris.Text = My.Settings.TBB_Baris
        txtPBBaris.Text = My.Settings.PB_Baris
        chkDSN.Checked = My.Settings.DSN
        txtPB_Otorisasi.Text = My.Settings.PB_Otorisasi
        txtKRK_Otorisasi.Text = My.Settings.KRK_Otorisasi
        txtTBS_Otorisasi.Text = My.Settings.TBS_Otorisasi
        txtTBJ_Otorisasi.Text = My.Settings.TBJ_Otorisasi
        txtTBB_Otorisasi.Text = My.Settings.TBB_Otorisasi

        'XMPP
        chkXMPP_Auth.Checked = My.Settings.XMPP_Auth
        txtJID_Sender.Text = My.Settings.JID_Sender
        txtJID_Password.Text = My.Settings.JID_Password
        txtJID_Reciever.Text = My.Settings.JID_Reciever

        'PPOB
        chkPPOB_DevMode.Checked = My.Settings.PPOB_DevMode
        txtMoPulUser.Text = My.Settings.MoPulUser
        txtMoPulKey.Text = My.Settings.MoPulKey
        txtPostpaidUpselling.Text = My.Settings.PostpaidUpselling
        txtPLNUpselling.Text = My.Settings.PLNUpselling
        txtPulsaUpselling.Text = My.Settings.PulsaUpselling
        txtPrinterPPOB_CPL.Text = My.Settings.PrinterPPOB_CPL
        chkAutoStart.Checked = My.Settings.PPOBAutostart
        chkAutoCut.Checked = My.Settings.PPOBAutoCut

        'BPD
        txtBPD_VA.Text = My.Settings.BPD_VA
        txtBPD_HashKey.Text = My.Settings.BPD_HashKey
        txtBPD_ByAntarRek.Text = My.Settings.BPD_ByAntarRek
        txtBPD_ByAntarBank.Text = My.Settings.BPD_ByAntarBank
        txtBPD_TransferLimit.Text = My.Settings.BPD_TransferLimit

        ' The savings and deposit tax rates have no My.Settings entry: btnSave writes them to
        ' My_Setting only.
        Dim cmd As New SqlCommand("SELECT TBS_Pajak, TBS_Pajak_Min, TBJ_Pajak FROM My_Setting", CONN.Open)
        Try
            Reader = cmd.ExecuteReader
            ' Only the first row of My_Setting is read. When the table is empty, the three tax
            ' boxes keep their designer text. A NULL column fails the conversion to text and is
            ' reported by the catch.
            If Reader.Read Then
                txtTBS_Pajak.Text = Reader.Item("TBS_Pajak")
                txtTBS_Pajak_Min.Text = Reader.Item("TBS_Pajak_Min")
                txtTBJ_Pajak.Text = Reader.Item("TBJ_Pajak")
            End If
        Catch ex As Exception
            MsgBox("ERROR Read My_Setting " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The connection is closed whether the read succeeded or failed.
        CONN.Close()
    End Sub

    ''' <summary>Puts the items into a list combo and selects Value, adding it when it is not one of them.</summary>
    Private Sub FILL_Combo(ByVal cbo As ComboBox, ByVal Value As String, ByVal ParamArray Items() As String)
        ' Clearing first keeps repeated loads from piling up duplicate items.
        cbo.Items.Clear()
        cbo.Items.AddRange(Items)
        ' An empty value is not added, so the combo is left with no selection. A stored layout of
        ' Zoom, for example, yields Stretch, Center, Tile, Zoom with Zoom selected.
        If Value <> "" And Not cbo.Items.Contains(Value) Then cbo.Items.Add(Value)
        ' When the text matches an item, the combo's selection changes. For cboLayout that raises
        ' cboLayout_SelectedIndexChanged, which saves the layout again and calls
        ' MDI_Parent.Change_Image during the load.
        cbo.Text = Value
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing discards unsaved edits except the background image and layout, which their own
        ' handlers store at once.
        Me.Close()
    End Sub
End Class
