''' <summary>Reports through the Crystal stand-in, the Report form, the .xls export and the RAT Word document.</summary>
Public Class ReportsTests
    Inherits TestBase

    <Fact>
    Public Sub Simpanan_Receipt_Prints_The_Amount_In_Words()
        ' This is member 7, whose number is typed into the savings form.
        Exec("INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat) VALUES(7,'Wayan','Jl. Kenanga 3')")
        Dim Out As New StringWriter, Old As TextWriter = Console.Out
        ' The printout goes to Console, so the output is captured in Out. The previous writer is
        ' restored after the UI call.
        Console.SetOut(Out)
        UI(Sub()
               With Forms.Anggota_Simpanan
                   .Status = "New"
                   .Show()
                   .txtNoAnggota.Text = "7"
                   .CEK_Anggota()
                   .txtNominal.Text = "150000"
                   .btnSimpan.Enabled = True
                   .btnSimpan.PerformClick()
               End With
           End Sub)
        Console.SetOut(Old)
        ' The report path is built from the application's startup folder.
        Assert.Contains("printed: " & Application.StartupPath & "\Report\rptAnggota_Simpanan_Bukti.rpt", Out.ToString)
        ' 150,000 written out in words must appear among the printed parameters.
        Assert.Contains("Terbilang = Seratus Lima Puluh Ribu Rupiah", Out.ToString)
    End Sub

    <Fact>
    Public Sub Reports_General_Passes_The_Date_Range()
        ' Fixed January 2026 dates make the expected selection formula an exact string.
        Dim Dari As New Date(2026, 1, 1), Sampai As New Date(2026, 1, 31), Shown As String = ""
        UI(Sub()
               With Forms.PB_Angsuran_List
                   .Show()
                   .dtDari.Value = Dari
                   .dtSampai.Value = Sampai
                   .mnuPrintAll.PerformClick()
               End With
               Shown = Forms.Reports_General.CR.Text
           End Sub)
        Assert.Contains("rptPB_Header.rpt", Shown)
        Assert.Contains("Dari = " & Dari.ToString, Shown)
        Assert.Contains("Sampai = " & Sampai.ToString, Shown)
        ' Both ends of the range appear in the formula as yyyy/MM/dd literals between # signs.
        Assert.Contains("{PIUTANG_B_Header_Q.Tgl_Bayar} IN #2026/01/01# TO #2026/01/31#", Shown)
    End Sub

    <Fact>
    Public Sub Region_Instalment_Report_Starts_On_The_List_Date()
        Dim Dari As New Date(2026, 1, 1), Shown As String = ""
        UI(Sub()
               ' The start date is set on the list form, which is never shown, and Reports_General
               ' then picks it up as its Dari parameter.
               Forms.PB_Angsuran_List.dtDari.Value = Dari
               ReportType = "PB Angsuran Wilayah"
               Forms.Reports_General.Show()
               Shown = Forms.Reports_General.CR.Text
           End Sub)
        Assert.Contains("Dari = " & Dari.ToString, Shown)
    End Sub

    <Fact>
    Public Sub Report_Form_Shows_Neraca_Saldo()
        Dim Shown As String = ""
        UI(Sub()
               With Forms.Report_Accounting
                   .Show()
                   .btnRefresh.PerformClick()
                   .rdoNS.Checked = True
                   .btnPreview.PerformClick()
               End With
               Shown = Forms.Report.CR.Text
           End Sub)
        Assert.Contains("rptNeraca_Saldo.rpt", Shown)
        ' Without any date entered, Dari is the first day of the current year.
        Assert.Contains("Dari = " & GetFirstDayOfYear(Date.Today).ToString, Shown)
        Assert.Contains("Naper = KSP Contoh", Shown)
    End Sub

    <Fact>
    Public Sub Xls_Export_Reads_Back()
        ' The workbook is written to the test's Folder and opened again below.
        Dim File As String = Path.Combine(Folder, "Akun.xls")
        Dim ds As New DataSet
        ds.Tables.Add(Table("SELECT KodeAkun, NamaAkun, CF FROM Akun_Daftar ORDER BY KodeAkun"))
        UI(Sub() WriteXLSFile(File, ds, "Akun"))
        Using fs As New FileStream(File, FileMode.Open)
            Dim Sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheet("Akun")
            Assert.Equal("NamaAkun", Sheet.GetRow(0).GetCell(1).StringCellValue)
            ' LastRowNum is zero-based. With header row 0 and N data rows the last index is N,
            ' which equals the table's row count.
            Assert.Equal(ds.Tables(0).Rows.Count, Sheet.LastRowNum)
            Assert.Equal(ds.Tables(0).Rows(0)("NamaAkun"), Sheet.GetRow(1).GetCell(1).StringCellValue)
        End Using
    End Sub

    <Fact>
    Public Sub RAT_Document_Has_No_Placeholder_Left()
        Exec("INSERT INTO RAT (TahunBuku,Tanggal,Jam,Tempat,Pimpinan_Rapat,Jumlah_Anggota,Anggota_Hadir,SHU) VALUES('" & Date.Today.Year & "','" & Date.Today.ToString("yyyy-MM-dd") & "','09.00','Aula','Ketua Contoh',120,80,15000000)")
        ' Every 200 ms the timer closes any modal form that is not a message box by setting its
        ' DialogResult to OK. This lets the preview continue without anyone clicking.
        Dim Picker As New Timer With {.Interval = 200}
        AddHandler Picker.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If f.Modal And Not f.GetType.Name.Contains("MessageBox") Then f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        UI(Sub()
               With Forms.Report_Accounting
                   .Show()
                   ' The export folder is set in advance so RAT.docx is written to Folder, where
                   ' it is opened afterwards.
                   .ExportFolder.SelectedPath = Folder
                   .rdoRAT.Checked = True
                   .btnPreview.Enabled = True
                   Picker.Start()
                   .btnPreview.PerformClick()
                   Picker.Stop()
               End With
           End Sub)
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Path.Combine(Folder, "RAT.docx"), False)
            Dim Text As String = Doc.MainDocumentPart.Document.Body.InnerText
            Assert.Contains("KSP Contoh", Text)
            ' The SHU of 15,000,000 appears in the document with dots as thousands separators.
            Assert.Contains("15.000.000", Text)
            ' Any # left in the text counts as a placeholder that was not replaced.
            Assert.DoesNotContain("#", Text)
        End Using
    End Sub
End Class
