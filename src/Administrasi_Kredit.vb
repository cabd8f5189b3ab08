''' <summary>
''' Loan applications (table Administrasi_Kredit, one row per No_Reg): the customer, the loan asked
''' for and its fees. Its print menu shows the Report_Adm letters keyed by txtNo_Reg. Opened from a
''' loan form's search button (Source "KRK" from KRK_Nasabah, "Realisasi" from PB_Nasabah), a saved
''' application is handed to that form and this one closes.
''' </summary>
Public Class Administrasi_Kredit
    ''' <summary>
    ''' "KRK" or "Realisasi" makes a successful save hand the application to that form and close
    ''' this one. Any other value keeps the form open and refreshes the list.
    ''' </summary>
    Public Source As String
    ''' <summary>
    ''' "New" makes SIMPAN insert, anything else makes it update. BARU and an unknown number set
    ''' "New"; a found number or a successful save sets "Edit".
    ''' </summary>
    Public Status As String

    ''' <summary>
    ''' Next number of the day: branch code, computer ID, yyMMdd and a four-digit sequence.
    ''' </summary>
    Public Sub GET_NUM()
        ' The computer ID in the prefix keeps each computer's daily sequence apart, since the LIKE
        ' only matches numbers under this prefix.
        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd")
        ' MAX over text works here because every match shares the prefix and ends in four digits.
        Dim CMD As New SqlCommand("SELECT MAX([No_Reg]) AS MaxID FROM Administrasi_Kredit WHERE No_Reg LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", Prefix & "%")
        Dim MaxID As Object = CMD.ExecuteScalar
        Dim Urut As Integer = 1
        ' Example: for prefix P and a highest number P0041, the sequence part 41 gives P0042. With
        ' no number under P yet, Urut stays 1 and gives P0001.
        If MaxID IsNot Nothing AndAlso MaxID IsNot DBNull.Value Then Urut = CInt(CStr(MaxID).Substring(Prefix.Length)) + 1
        txtNo_Reg.Text = Prefix & Format(Urut, "0000")
        ' The number is only shown here; nothing is written until SIMPAN.
        CONN.Close()
    End Sub

    Public Sub SELECT_Lookup()
        Dim dtJenis As New DataTable
        ' Jenis is saved by its Kode through SelectedValue, while the sector combo has no
        ' ValueMember and is saved by its text.
        DTCreate("SELECT Kode, Jenis FROM PIUTANG_B_Jenis ORDER BY Kode", dtJenis)
        With cboJenis
            .DataSource = dtJenis
            .DisplayMember = "Jenis"
            .ValueMember = "Kode"
        End With
        Dim dtSektor As New DataTable
        DTCreate("SELECT Sektor FROM Piutang_B_Sektor ORDER BY Sektor", dtSektor)
        With cboSektor
            .DataSource = dtSektor
            .DisplayMember = "Sektor"
        End With
    End Sub

    Public Sub SELECT_Registrasi()
        Dim dt As New DataTable
        ' LEFT JOIN keeps applications whose No_ID has no customer row, shown with an empty name;
        ' the highest number is listed first.
        DTCreate("SELECT A.No_Reg, A.Tanggal, N.Nama_Nasabah, A.Pinjaman, A.JW, A.Realisasi FROM Administrasi_Kredit A " & _
            "LEFT JOIN TBLNasabah N ON N.No_ID=A.No_ID ORDER BY A.No_Reg DESC", dt)
        DG.DataSource = dt
    End Sub

    Public Sub CLEAR_Text()
        dtTanggal.Value = Date.Today.Date
        txtNo_ID.Text = ""
        txtNama.Text = ""
        ' Zeros rather than empty text, because SIMPAN converts these boxes to numbers and empty
        ' text would not convert.
        txtPinjaman.Text = 0
        txtBunga.Text = 0
        txtJW.Text = 0
        txtJaminan.Text = ""
        txtKeterangan.Text = ""
        txtAdm.Text = 0
        txtMaterai.Text = 0
        txtTab_Wajib.Text = 0
        txtNotaris.Text = 0
        txtAsuransi.Text = 0
        dtRealisasi.Value = Date.Today.Date
        cboSektor.Text = "PERDAGANGAN"
        txtAlokasi.Text = "MODAL KERJA"
    End Sub

    Public Sub BARU()
        Status = "New"
        CLEAR_Text()
        GET_NUM()
        txtNo_ID.Select()
    End Sub

    ''' <summary>
    ''' Loads the application in txtNo_Reg; an unknown number is entered as a new one.
    ''' </summary>
    Public Sub CEK_Registrasi()
        Dim CMD As New SqlCommand("SELECT * FROM Administrasi_Kredit WHERE No_Reg=@No_Reg", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Reg", txtNo_Reg.Text)
        Try
            ' Reader is held outside this method. It is closed in both branches before anything
            ' else runs on the connection.
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                Status = "Edit"
                dtTanggal.Value = Reader("Tanggal")
                txtNo_ID.Text = Reader("No_ID") & ""
                ' Jenis is read as text and selects the cboJenis item whose Kode matches it.
                cboJenis.SelectedValue = Reader("Jenis") & ""
                ' Amounts are shown with group separators, for instance 1500000 as 1,500,000.
                ' Convert.ToDecimal in SIMPAN reads them back.
                txtPinjaman.Text = Format(Reader("Pinjaman"), "###,##0")
                txtBunga.Text = Format(Reader("Bunga"), "###,##0.##")
                txtJW.Text = Reader("JW")
                txtJaminan.Text = Reader("Jaminan") & ""
                txtKeterangan.Text = Reader("Keterangan") & ""
                txtAdm.Text = Format(Reader("Adm"), "###,##0")
                txtMaterai.Text = Format(Reader("Materai"), "###,##0")
                txtTab_Wajib.Text = Format(Reader("Tab_Wajib"), "###,##0")
                txtNotaris.Text = Format(Reader("Notaris"), "###,##0")
                txtAsuransi.Text = Format(Reader("Asuransi"), "###,##0")
                dtRealisasi.Value = Reader("Realisasi")
                cboSektor.Text = Reader("Sektor") & ""
                txtAlokasi.Text = Reader("Alokasi") & ""
                Reader.Close()
                ' Fills txtNama from the loaded No_ID, and btnSimpan needs that name.
                CEK_Nasabah()
            Else
                Reader.Close()
                ' The fields keep what they hold, so a save inserts the typed number with those
                ' values.
                Status = "New"
            End If
        Catch ex As Exception
            ' On an error Status stays as it was.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>The customer's name of txtNo_ID into txtNama, then on to cboJenis.</summary>
    Public Sub CEK_Nasabah()
        ' Focus moves on only when the lookup reports success.
        If CEK_Nama_Nasabah(txtNo_ID.Text, txtNama) Then cboJenis.Select()
    End Sub

    Public Sub SIMPAN()
        With New SqlCommand
            .Connection = CONN.Open
            ' No_Reg is both the inserted key and the WHERE of the update, so an update never
            ' changes it.
            .Parameters.AddWithValue("@No_Reg", txtNo_Reg.Text)
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis", cboJenis.SelectedValue & "")
            ' Empty or non-numeric text throws here, before anything is written; btnSimpan catches
            ' it and keeps the form as it is.
            .Parameters.AddWithValue("@Pinjaman", Convert.ToDecimal(txtPinjaman.Text))
            .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@JW", CInt(txtJW.Text))
            .Parameters.AddWithValue("@Jaminan", txtJaminan.Text)
            .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            .Parameters.AddWithValue("@User_ID", User_ID)
            .Parameters.AddWithValue("@Adm", Convert.ToDecimal(txtAdm.Text))
            .Parameters.AddWithValue("@Materai", Convert.ToDecimal(txtMaterai.Text))
            .Parameters.AddWithValue("@Tab_Wajib", Convert.ToDecimal(txtTab_Wajib.Text))
            .Parameters.AddWithValue("@Realisasi", dtRealisasi.Value.Date)
            .Parameters.AddWithValue("@Sektor", cboSektor.Text)
            .Parameters.AddWithValue("@Alokasi", txtAlokasi.Text)
            .Parameters.AddWithValue("@Notaris", Convert.ToDecimal(txtNotaris.Text))
            .Parameters.AddWithValue("@Asuransi", Convert.ToDecimal(txtAsuransi.Text))
            If Status = "New" Then
                .CommandText = "INSERT INTO Administrasi_Kredit (No_Reg,No_ID,Tanggal,Jenis,Pinjaman,Bunga,JW,Jaminan,Keterangan,User_ID,Adm,Materai,Tab_Wajib,Realisasi,Sektor,Alokasi,Notaris,Asuransi) " & _
                    "VALUES(@No_Reg,@No_ID,@Tanggal,@Jenis,@Pinjaman,@Bunga,@JW,@Jaminan,@Keterangan,@User_ID,@Adm,@Materai,@Tab_Wajib,@Realisasi,@Sektor,@Alokasi,@Notaris,@Asuransi)"
            Else
                .CommandText = "UPDATE Administrasi_Kredit SET No_ID=@No_ID,Tanggal=@Tanggal,Jenis=@Jenis,Pinjaman=@Pinjaman,Bunga=@Bunga,JW=@JW,Jaminan=@Jaminan," & _
                    "Keterangan=@Keterangan,User_ID=@User_ID,Adm=@Adm,Materai=@Materai,Tab_Wajib=@Tab_Wajib,Realisasi=@Realisasi,Sektor=@Sektor,Alokasi=@Alokasi," & _
                    "Notaris=@Notaris,Asuransi=@Asuransi WHERE No_Reg=@No_Reg"
            End If
            .ExecuteNonQuery()
        End With
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Writes the application's customer and loan terms into the loan form that asked for it.
    ''' CEK_Nasabah runs first, because in a new KRK account it resets the rate from the settings.
    ''' </summary>
    Public Sub KEMBALI()
        ' For KRK the loan amount becomes the account's limit and the realisation date its opening
        ' date.
        If Source = "KRK" Then
            With KRK_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
                .txtLimit.Text = txtPinjaman.Text
                .txtBunga.Text = txtBunga.Text
                .txtJW.Text = txtJW.Text
                .txtJaminan.Text = txtJaminan.Text
                .txtAdmIDR.Text = txtAdm.Text
                .txtMaterai.Text = txtMaterai.Text
                .txtNotaris.Text = txtNotaris.Text
                .txtAsuransi.Text = txtAsuransi.Text
                .dtTanggalBuka.Value = dtRealisasi.Value
                .cboSektor.Text = cboSektor.Text
            End With
        ElseIf Source = "Realisasi" Then
            ' For PB_Nasabah the type and the allocation are passed by their shown text, together
            ' with the mandatory savings.
            With PB_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
                .cboJenis.Text = cboJenis.Text
                .txtPinjaman.Text = txtPinjaman.Text
                .txtBunga.Text = txtBunga.Text
                .txtJW.Text = txtJW.Text
                .txtJaminan.Text = txtJaminan.Text
                .txtAdmIDR.Text = txtAdm.Text
                .txtMaterai.Text = txtMaterai.Text
                .txtTab_WajibIDR.Text = txtTab_Wajib.Text
                .txtNotaris.Text = txtNotaris.Text
                .txtAsuransi.Text = txtAsuransi.Text
                .txtRealisasi.Value = dtRealisasi.Value
                .cboSektor.Text = cboSektor.Text
                .cboAlokasi.Text = txtAlokasi.Text
            End With
        End If
    End Sub

    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        ' Both the customer number and the name from the customer lookup must be present before
        ' anything is saved.
        If txtNo_ID.Text = "" Or txtNama.Text = "" Then
            MsgBox("Data belum Lengkap.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            SIMPAN()
            ' The log records the loan amount, parsed again from its text.
            Fungsi.LOG("Edit/Insert", "Administrasi Kredit", txtNo_Reg.Text, Convert.ToDouble(txtPinjaman.Text), "")
            MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            ' A failed save keeps Status, the fields and the form open.
            Exit Sub
        End Try
        ' From now on a second click updates the same No_Reg instead of inserting it again.
        Status = "Edit"
        If Source = "KRK" Or Source = "Realisasi" Then
            ' The values are handed over before Close, while the controls still hold them.
            KEMBALI()
            Me.Close()
        Else
            SELECT_Registrasi()
        End If
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        ' Cancel starts a fresh application with a new number.
        BARU()
    End Sub

    Private Sub Administrasi_Kredit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Lookup()
        ' The lookups are loaded first, so the combos already have items when CLEAR_Text sets the
        ' sector.
        BARU()
        SELECT_Registrasi()
    End Sub

    Private Sub txtNo_Reg_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Reg.KeyDown
        ' Enter on an empty number does nothing.
        If e.KeyCode = Keys.Enter And txtNo_Reg.Text <> "" Then CEK_Registrasi()
    End Sub

    Private Sub txtNo_ID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_ID.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty box, or F5, opens the customer search; Enter with an ID looks the
            ' customer up.
            If txtNo_ID.Text = "" Then
                btnCari.PerformClick()
            Else
                CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub btnCari_Click(sender As Object, e As EventArgs) Handles btnCari.Click
        With Nasabah_List
            .Status_Form = "Adm"
            .MdiParent = Me.MdiParent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        With Nasabah
            .Status = "New"
            .Status_Form = "Adm"
            .MdiParent = Me.MdiParent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DG_DoubleClick(sender As Object, e As EventArgs) Handles DG.DoubleClick
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' The grid is bound to a DataTable, so each row's bound item is a DataRowView.
        txtNo_Reg.Text = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Reg").ToString
        CEK_Registrasi()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Opens the print menu just below the button.
        ContextCetak.Show(btnPrint, 0, btnPrint.Height)
    End Sub

    ''' <summary>
    ''' Each print item carries its Report_Adm ReportType in Tag.
    ''' </summary>
    Private Sub Cetak_Click(sender As Object, e As EventArgs) Handles mnuPermohonan.Click, mnuPerjanjian.Click, mnuPerjanjianJaminan.Click, _
        mnuPengakuanHutang.Click, mnuKuasaMenjual.Click, mnuPersetujuan.Click, mnuJaminanKuasa.Click, mnuFEO.Click, mnuSerahTerima.Click, mnuLainLain.Click
        ReportType = sender.Tag
        With Report_Adm
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
