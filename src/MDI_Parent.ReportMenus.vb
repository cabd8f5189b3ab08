' Menu click handlers on the main MDI window that open report, setup and transaction forms. Most
' handlers store a selector value and then show a form through its Visual Basic default instance,
' so repeated clicks reuse one window. The selector is either the shared ReportType field or a
' property on the target form, such as Status_Form, Status_Transaksi or Source. That value is
' always assigned before Show. A form becomes an MDI child of this window unless Mode is "Basic",
' and some handlers then drive the opened form by calling PerformClick on its refresh, print or
' preview controls. Two handlers do work directly: one exports a billing query to an Excel file,
' and one generates next month's bills after checking for existing ones.
Imports GemBox
Imports System.Data
Imports System.IO
Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every handler that opens Reports_General follows this same shape and differs only in the
    ''' ReportType string it stores. That string is therefore what sets one report menu apart from
    ''' another, and its exact text is what gets handed on.
    ''' </summary>
    Private Sub NasabahOverLimitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NasabahOverLimitToolStripMenuItem.Click
        ' ReportType is assigned before Show, so the new value is already in place when Show runs,
        ' including the first time the default instance is created and loaded.
        ReportType = "KRK Nasabah Over Limit"

        With Reports_General

            ' When Mode is "Basic", the form is not attached to this window and opens as a
            ' separate top-level window. Any other Mode value makes it an MDI child inside this
            ' window.
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            ' Reports_General names the default form instance, so a second click while it is open
            ' reaches the same window. Show is then harmless, and Focus brings the window forward
            ' with the newly stored ReportType.
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub NasabahJatuhTempoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NasabahJatuhTempoToolStripMenuItem1.Click
        ReportType = "TBB Nasabah JT"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub CrossCheckTransaksiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrossCheckTransaksiToolStripMenuItem.Click
        ' Unlike the report handlers, this one attaches Cross_Cek as an MDI child whatever the
        ' value of Mode.
        With Cross_Cek
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarNasabahPeriodicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarNasabahPeriodicToolStripMenuItem.Click
        ' Periodic_Daftar_Nasabah is shared by several menus. Across them, Status_Form takes the
        ' values "PB", "KRK", "TBS", "TBB", "TBJ", "Anggota" and "Klasifikasi". It is set before
        ' Show, and because the default instance is reused, a later click overwrites it on a
        ' window that is already open.
        With Periodic_Daftar_Nasabah
            .Status_Form = "PB"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "KRK"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "TBS"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "TBB"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "TBJ"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "Anggota"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        ' UbahPassword always opens as an MDI child and is not gated by Mode or by the Editing
        ' flag.
        With UbahPassword
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBJPerpanjang.Click
        With TBJ_Perpanjang
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTBBPerpanjang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBBPerpanjang.Click
        With TBB_Perpanjang
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPBPerpanjang.Click
        With PB_Perpanjang
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub GroupByKlasifikasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupByKlasifikasiToolStripMenuItem.Click
        ReportType = "PB Tunggakan By Klasifikasi"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenutupanTabunganDenganKriteriaTertentuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBS_Tutup.Click

        ' Only this menu checks Editing. When Editing is False, a critical message box is shown
        ' and control jumps to Exits, so TBS_Penutupan is never shown. When Editing is True,
        ' control falls through and opens the form.
        If Editing = False Then
            MsgBox("Hak Akses Tidak Cukup", MsgBoxStyle.Critical)
            GoTo Exits
        End If
        With TBS_Penutupan
            .MdiParent = Me
            .Show()
            .Focus()
        End With
' Exits is the single jump target of the access check above and simply ends the handler.
Exits:
    End Sub

    Private Sub PenutupanTabunganToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenutupanTabunganToolStripMenuItem.Click
        With TBS_Transaksi_List
            ' Status_Transaksi is set to "Penutupan" before Show so that the list window already
            ' carries that value when it appears and when the simulated clicks below run.
            .Status_Transaksi = "Penutupan"
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
            ' Show comes first because Button.PerformClick does nothing unless the button can be
            ' selected, which requires its form to be visible. Refresh is clicked before Print,
            ' and PerformClick raises Click synchronously, so printing starts only after the
            ' refresh handler has returned.
            .btnRefresh.PerformClick()
            .btnPrint.PerformClick()
        End With
    End Sub

    Private Sub AlokasiKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlokasiKreditToolStripMenuItem.Click
        With PB_Alokasi
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SektorKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SektorKreditToolStripMenuItem.Click
        With PB_Sektor
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub WilayahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WilayahToolStripMenuItem.Click
        With Wilayah
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem33_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This handler, like the next two, has no Handles clause and is attached to no menu item
        ' here. The same three report strings are also set by wired handlers further down.
        ReportType = "PB Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem35_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReportType = "PB Daftar Nasabah Sektor"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReportType = "PB Daftar Nasabah Alokasi"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' "PB Tunggakan By Wilayah" is one of three grouping choices for the same arrears report; the
    ''' other two are by Klasifikasi and by Kolektor.
    ''' </summary>
    Private Sub GroupByWilayahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupByWilayahToolStripMenuItem.Click
        ReportType = "PB Tunggakan By Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click
        ' The KRK, TBS, TBB and TBJ region-list menus differ from each other only in the product
        ' prefix of the ReportType string.
        ReportType = "KRK Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarNasabahPerWilayahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarNasabahPerWilayahToolStripMenuItem.Click
        ReportType = "TBS Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        ReportType = "TBB Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        ReportType = "TBJ Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuLPB_Nasabah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLPB_Nasabah.Click

    End Sub
    Private Sub DaftarNasabahPerWilayahToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarNasabahPerWilayahToolStripMenuItem1.Click
        ' This wired handler stores the same "PB Daftar Nasabah Wilayah" value as the unwired
        ' ToolStripMenuItem33_Click_1 above.
        ReportType = "PB Daftar Nasabah Wilayah"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem33_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        ' The "Rekap" suffix is the only difference from the string stored by
        ' ToolStripMenuItem34_Click_1 below. Summary and detail versions of the sector, allocation
        ' and group lists come in such pairs.
        ReportType = "PB Daftar Nasabah Sektor Rekap"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem34_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem34.Click
        ReportType = "PB Daftar Nasabah Sektor"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click
        ReportType = "PB Daftar Nasabah Alokasi"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem35_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click
        ' This handler stores the summary partner of the "PB Daftar Nasabah Alokasi" value set
        ' just above.
        ReportType = "PB Daftar Nasabah Alokasi Rekap"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTBS_Pindah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBS_Pindah.Click
        With TBS_Pemindahan_Saldo
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ProsesJurnalHarianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProsesJurnalHarianToolStripMenuItem.Click
        With Proses_Jurnal
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub AktifitasAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktifitasAnggotaToolStripMenuItem.Click
        ReportType = "Aktifitas Anggota"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TabelPerhitunganTabunganBerjangkaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabelPerhitunganTabunganBerjangkaToolStripMenuItem.Click
        With TBB_Tabel
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KreditLunasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KreditLunasToolStripMenuItem.Click
        With PB_Lunas
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ProsesLaporanKomparatifToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProsesLaporanKomparatifToolStripMenuItem.Click
        With Proses_Komparatif
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SMSBlastToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSBlastToolStripMenuItem.Click
        With SMS_Blast
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KolektifPerKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KolektifPerKolektorToolStripMenuItem.Click
        ' Source is assigned after MdiParent but before Show, so the form is already in its final
        ' parent arrangement when the value is set.
        With TBS_Transaksi_Per_Kolektor
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Source = "Transaksi Tabungan Kolektif"
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SetupArusKasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupArusKasToolStripMenuItem.Click
        With Arus_Kas
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SetupSandiKesehatanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupSandiKesehatanToolStripMenuItem.Click
        With Sandi_Kesehatan
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuTBJPerubahan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTBJPerubahan.Click
        With TBJ_Perubahan_Bunga
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuSetupKlasifikasi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetupKlasifikasi.Click
        With Klasifikasi
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub KlasifikasiKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KlasifikasiKreditToolStripMenuItem.Click
        With Periodic_Daftar_Nasabah
            .Status_Form = "Klasifikasi"
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SemuaAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemuaAnggotaToolStripMenuItem.Click
        ' This handler uses Reports_WithDate rather than Reports_General, so ReportType here is
        ' paired with a date range set on that form.
        ReportType = "Simpanan Anggota"

        With Reports_WithDate
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            ' The range starts at the value GetFirstDayOfMonth returns for today and ends at
            ' today. For example, on the 17th of a month the period covers the days returned by
            ' that call through the 17th.
            .dtDari.Value = GetFirstDayOfMonth(Date.Today.Date)
            .dtSampai.Value = Date.Today.Date
            .Show()
            .Focus()
            ' Preview is clicked after Show, because the button cannot be clicked while its form
            ' is hidden. The report is therefore produced at once for the default range, and the
            ' user can then change the dates and preview again.
            .btnPreview.PerformClick()
        End With
    End Sub

    Private Sub PerAnggotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerAnggotaToolStripMenuItem.Click
        With Anggota_Simpanan_Per_Anggota
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarInternetBankingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarInternetBankingToolStripMenuItem.Click
        With Internet_Banking
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuJenisTBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJenisTBS.Click
        With TBS_Jenis
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PerWilayahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerWilayahToolStripMenuItem.Click
        With PB_Angsuran_List
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
            ' This handler clicks a menu item rather than a button, and unlike the kolektor
            ' handlers below it does not click btnRefresh first.
            .mnuPrintWilayah.PerformClick()
        End With
    End Sub

    Private Sub mnuKelompok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKelompok.Click
        With PB_Kelompok
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem41.Click
        ReportType = "PB Daftar Nasabah Kelompok Rekap"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ToolStripMenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem42.Click
        ReportType = "PB Daftar Nasabah Kelompok"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TabunganBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabunganBaruToolStripMenuItem.Click
        With TBS_Baru
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PPOBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPOBToolStripMenuItem.Click
        With MoPul
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub AutoDebetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoDebetToolStripMenuItem.Click
        With TBB_AutoDebet
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub mnuKolektor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKolektor.Click
        With Kolektors
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub PenarikanTabunganWajibToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLPB_TW.Click
        ' The argument 4 + 32 requests Yes and No buttons with a question icon. Only a Yes answer
        ' opens the list; No ends the handler without showing anything.
        Msg = MsgBox("Laporan Pembayaran Tabungan Wajib Dapat Dicetak Pada Daftar Transaksi Tabungan Wajib. Apakah Anda akan membukanya sekarang?", 4 + 32)
        If Msg = vbYes Then
            With TB_Header_List
                If Mode <> "Basic" Then
                    .MdiParent = Me
                End If
                ' There is no Focus call here. Show must still come before the two PerformClick
                ' calls so that the buttons are clickable, and the refresh runs before the print.
                .Show()
                .btnRefresh.PerformClick()
                .btnPrint.PerformClick()
            End With
        End If
    End Sub

    Private Sub DaftarSaldoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarSaldoToolStripMenuItem.Click
        ReportType = "PB Tabungan Wajib"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub


    Private Sub SortBySaldoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortBySaldoToolStripMenuItem.Click
        ReportType = "PB Daftar Nasabah By Saldo"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SortByNoRekeningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortByNoRekeningToolStripMenuItem.Click
        ReportType = "PB Daftar Nasabah"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SortByNoRekeningToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortByNoRekeningToolStripMenuItem1.Click
        ReportType = "TBS Daftar Nasabah"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub SortBySaldoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortBySaldoToolStripMenuItem1.Click
        ReportType = "TBS Daftar Nasabah By Saldo"

        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub RekapPerKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RekapPerKolektorToolStripMenuItem.Click
        ' This handler and DetailPerKolektorToolStripMenuItem_Click ask the same question and
        ' differ only in the print menu item they trigger after the refresh: mnuRekapKolektor
        ' here, mnuDetailKolektor there.
        Msg = MsgBox("Laporan Penerimaan Angsuran Dapat Dicetak Pada Daftar Transaksi Penerimaan Angsuran. Apakah Anda akan membukanya sekarang?", 4 + 32)
        If Msg = vbYes Then
            With PB_Angsuran_List

                If Mode <> "Basic" Then
                    .MdiParent = Me
                End If
                .Show()
                .btnRefresh.PerformClick()
                .mnuRekapKolektor.PerformClick()
            End With
        End If
    End Sub

    Private Sub DetailPerKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailPerKolektorToolStripMenuItem.Click
        Msg = MsgBox("Laporan Penerimaan Angsuran Dapat Dicetak Pada Daftar Transaksi Penerimaan Angsuran. Apakah Anda akan membukanya sekarang?", 4 + 32)
        If Msg = vbYes Then
            With PB_Angsuran_List

                If Mode <> "Basic" Then
                    .MdiParent = Me
                End If
                .Show()
                .btnRefresh.PerformClick()
                .mnuDetailKolektor.PerformClick()
            End With
        End If
    End Sub

    Private Sub ToolStripMenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem43.Click
        ReportType = "PB Tunggakan By Kolektor"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub LogAktifitasMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogAktifitasMenuItem.Click
        With Log_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub CrystalReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrystalReportToolStripMenuItem.Click
        ReportType = "PB Tagihan dan Pembayaran"

        With Reports_General

            If Mode <> "Basic" Then
                .MdiParent = Me
            End If
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripMenuItem.Click
        ' The export runs only when the folder dialog returns OK. Cancelling leaves the cursor and
        ' all state untouched.
        With New FolderBrowserDialog
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FolderPath As String = .SelectedPath
                ' The wait cursor is set before the query runs and is reset after the write
                ' attempt, whether that attempt succeeds or fails.
                Me.Cursor = Cursors.WaitCursor
                Dim dt As New DataTable
                ' The query text is read from disk and handed to DTCreate together with the empty
                ' table. SQLFile is joined to the file name with no separator, so it must already
                ' end with a path separator.
                DTCreate(IO.File.ReadAllText(SQLFile & "Piutang_B_Tunggakan_Bayar.sql"), dt)


                Dim ds As New DataSet
                ' The table is wrapped in a DataSet because WriteXLSFile takes a DataSet together
                ' with a sheet name, which here is "Tagihan".
                ds.Tables.Add(dt)
                Try
                    ' The folder and the file name are joined with "/". Windows file APIs accept a
                    ' forward slash as a separator.
                    WriteXLSFile(FolderPath & "/Laporan Tagihan Dan Pembayaran.xls", ds, "Tagihan")
                Catch ex As Exception
                    ' Only the file write is inside Try. A failure there is reported with the
                    ' critical icon (16), after which execution continues to restore the cursor.
                    MsgBox(ex.Message, 16)
                End Try
                Me.Cursor = Cursors.Default
            End If
        End With
    End Sub

    Private Sub ProsesTagihanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProsesTagihanToolStripMenuItem.Click
        ' The billing period is one calendar month ahead of today. DateAdd clamps to the last
        ' valid day, so a date of 31 January becomes the last day of February.
        Dim Periode_Bill As Date = DateAdd(DateInterval.Month, 1, Date.Today.Date)

        ' The "MMyyyy" pattern gives a two-digit month followed by a four-digit year, with no
        ' separator between them.
        Dim Bill_Period As String = Format(Periode_Bill, "MMyyyy")
        ' CEK_Tagihan must run before Tagihan_Exist is read, because the branch below relies on
        ' the value that call leaves there.
        CEK_Tagihan()
        If Tagihan_Exist Then
            Msg = MsgBox("Tagihan untuk bulan " & Format(Periode_Bill, "MMMM yyyy") & " Sudah ada. Hapus Tagihan Sebelumnya?", 4 + 32)
            If Msg = vbYes Then
                ' Existing bills are deleted before COPY_Tagihan runs, so the new copy is made
                ' after the removal. Answering No (the argument 4 + 32 again gives Yes/No with a
                ' question icon) copies nothing and shows an exclamation message (48).
                DELETE_Tagihan()
                COPY_Tagihan()
            Else
                MsgBox("Proses Dibatalkan.", 48)
            End If
        Else
            ' When no bills exist for the period, they are copied straight away without asking the
            ' user.
            COPY_Tagihan()
        End If
    End Sub
End Class
