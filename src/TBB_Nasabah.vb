''' <summary>
''' Term-savings account entry form (table TBB_Nasabah). Status is "New" or "Edit": Enter in
''' txtNo_Rek loads an existing account, otherwise a new one is entered under the proposed number.
''' The customer comes from txtNo_ID (CEK_Nasabah, also called back by Nasabah and Nasabah_List),
''' the product defaults from TBB_Jenis.
''' </summary>
Public Class TBB_Nasabah
    ''' <summary>
    ''' Holds "New" or "Edit". The opening form sets it before Show, and CEK_Rekening, btnBatal and
    ''' a successful save change it. It decides whether SIMPAN inserts or updates, whether CEK_Jenis
    ''' copies product defaults, and whether a premium schedule is written.
    ''' </summary>
    Public Status As String

    ''' <summary>
    ''' Proposes MAX(No_Rek)+1 padded to eight digits, as the sibling account forms do.
    ''' </summary>
    Public Sub GET_NUM()
        Dim CMD As New SqlCommand("SELECT MAX([No_Rek]) AS MaxID FROM TBB_Nasabah", CONN.Open)
        Dim MaxID As Object = CMD.ExecuteScalar
        Dim Number As Integer = 1
        ' On an empty table MAX returns DBNull, so the first number is 1, shown as "00000001". A
        ' maximum of "00000123" gives Val 123, plus one, so "00000124".
        If MaxID IsNot Nothing AndAlso MaxID IsNot DBNull.Value Then Number = Val(MaxID) + 1
        txtNo_Rek.Text = Format(Number, "00000000")
        CONN.Close()
    End Sub

    Public Sub SELECT_Jenis()
        Dim dt As New DataTable
        ' All columns are loaded because CEK_Jenis reads Suku_Bunga, JW and Premi_Min from the
        ' selected row. Binding a DataTable makes each combo item a DataRowView.
        DTCreate("SELECT * FROM TBB_Jenis ORDER BY Jenis", dt)
        With cboJenis
            .DataSource = dt
            .DisplayMember = "Jenis"
            .ValueMember = "Jenis"
        End With
    End Sub

    Public Sub CLEAR_Text()
        txtNo_ID.Text = ""
        txtNama.Text = ""
        txtBunga.Text = ""
        txtPremi.Text = ""
        txtJW.Text = ""
        ' A zero instead of blank text lets SIMPAN convert the opening balance, which
        ' btnSimpan_Click does not check.
        txtSaldo_Awal.Text = 0
        txtKolektor.Text = ""
        txtNamaKolektor.Text = ""
        txtTBS_Rek.Text = ""
        ' Changing the date fires dtTanggal_ValueChanged, so the due date is recalculated as well.
        dtTanggal.Value = Date.Today.Date
        chkAktif.Checked = True
        ' Runs last so that, for a new account, the selected product's rate, term and premium
        ' replace the blanks just set. For "Edit" it does nothing.
        CEK_Jenis()
    End Sub

    ''' <summary>
    ''' Loads the account in txtNo_Rek. An unknown number starts a new account under it.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim CMD As New SqlCommand("SELECT * FROM TBB_Nasabah WHERE No_Rek=@No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                ' Status becomes "Edit" before the fields are filled. Setting cboJenis can fire
                ' SelectedIndexChanged, and CEK_Jenis must not then overwrite the stored rate,
                ' term and premium with the product's defaults.
                Status = "Edit"
                txtNo_ID.Text = Reader("No_ID") & ""
                cboJenis.Text = Reader("Jenis") & ""
                txtBunga.Text = Format(Reader("Suku_Bunga"), "###,##0.##")
                txtPremi.Text = Format(Reader("Premi"), "###,##0")
                ' Setting the opening date and then the term each fire HITUNG_JT. So dtJT shows a
                ' due date recomputed from the loaded values, not one read from the table.
                dtTanggal.Value = Reader("Tgl_Buka")
                txtJW.Text = Reader("JW")
                txtSaldo_Awal.Text = Format(Reader("Saldo_Awal"), "###,##0")
                chkAktif.Checked = Reader("Aktif")
                txtKolektor.Text = Reader("Kolektor") & ""
                txtTBS_Rek.Text = Reader("TBS_Rek") & ""
                ' The shared Reader is closed here because CEK_Nasabah and CEK_Kolektor run
                ' further queries, and CEK_Kolektor reuses the same Reader field.
                Reader.Close()
                CEK_Nasabah()
                If txtKolektor.Text <> "" Then CEK_Kolektor()
                btnSimpan.Text = "Update"
                ' Without Editing rights an existing account can only be viewed.
                btnSimpan.Enabled = Editing
            Else
                Reader.Close()
                ' Status becomes "New" before CLEAR_Text, so CEK_Jenis fills in the selected
                ' product's defaults for the account about to be entered under this number.
                Status = "New"
                CLEAR_Text()
                btnSimpan.Text = "Simpan"
                btnSimpan.Enabled = True
                txtNo_ID.Select()
            End If
        Catch ex As Exception
            ' A read error is reported with this method's name, and the fields already filled stay
            ' as they are. The connection is still closed below.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>The customer's name of txtNo_ID into txtNama, then on to cboJenis.</summary>
    Public Sub CEK_Nasabah()
        If CEK_Nama_Nasabah(txtNo_ID.Text, txtNama) Then cboJenis.Select()
    End Sub

    Public Sub CEK_Kolektor()
        Dim CMD As New SqlCommand("SELECT Nama FROM TBS_Kolektor WHERE ID_Kolektor=@Kolektor", CONN.Open)
        CMD.Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNamaKolektor.Text = Reader.GetValue(0) & ""
            Else
                txtNamaKolektor.Text = ""
                MsgBox("Kolektor Tidak Ditemukan", MsgBoxStyle.Critical)
            End If
            Reader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' A new account takes the product's rate, term and minimum premium.
    ''' </summary>
    Public Sub CEK_Jenis()
        ' Only a new account takes defaults. This test also returns early for SelectedIndexChanged
        ' events raised while the combo is being bound, when no item may be selected yet.
        If Status <> "New" Or cboJenis.SelectedItem Is Nothing Then Exit Sub
        Dim Row As DataRowView = cboJenis.SelectedItem
        txtBunga.Text = Format(Row("Suku_Bunga"), "###,##0.##")
        txtJW.Text = Row("JW")
        txtPremi.Text = Format(Row("Premi_Min"), "###,##0")
    End Sub

    ''' <summary>
    ''' The due date is the opening date plus the term in months.
    ''' </summary>
    Public Sub HITUNG_JT()
        ' Val reads the leading number and gives 0 for an empty or non-numeric term, so the due
        ' date then equals the opening date. For example, 15 Mar with a term of 12 gives 15 Mar of
        ' the next year, and 31 Jan plus 1 month gives the last day of February.
        dtJT.Value = DateAdd(DateInterval.Month, Val(txtJW.Text), dtTanggal.Value.Date)
    End Sub

    Public Sub SIMPAN()
        ' Recomputed here so the stored JT matches the current date and term, even if no change
        ' event fired since they were last set.
        HITUNG_JT()
        With New SqlCommand
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@Jenis", cboJenis.Text)
            ' The conversions throw on text that is not a number. The exception goes to
            ' btnSimpan_Click's handler before ExecuteNonQuery, so no row is written.
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Premi", Convert.ToDecimal(txtPremi.Text))
            .Parameters.AddWithValue("@Tgl_Buka", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@JW", CInt(txtJW.Text))
            .Parameters.AddWithValue("@JT", dtJT.Value.Date)
            .Parameters.AddWithValue("@Saldo_Awal", Convert.ToDecimal(txtSaldo_Awal.Text))
            .Parameters.AddWithValue("@Aktif", chkAktif.Checked)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .Parameters.AddWithValue("@TBS_Rek", txtTBS_Rek.Text)
            ' Jurnal_ID and Kas_ID are written only on insert, so an update keeps the values
            ' stored at opening. No_Rek itself is never changed by an update.
            If Status = "New" Then
                .Parameters.AddWithValue("@Jurnal_ID", "000")
                .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
                .CommandText = "INSERT INTO TBB_Nasabah (No_Rek,No_ID,Jenis,Suku_Bunga,Premi,Tgl_Buka,JW,JT,Saldo_Awal,Aktif,Jurnal_ID,Kolektor,Kas_ID,TBS_Rek) " & _
                    "VALUES(@No_Rek,@No_ID,@Jenis,@Suku_Bunga,@Premi,@Tgl_Buka,@JW,@JT,@Saldo_Awal,@Aktif,@Jurnal_ID,@Kolektor,@Kas_ID,@TBS_Rek)"
            Else
                .CommandText = "UPDATE TBB_Nasabah SET No_ID=@No_ID,Jenis=@Jenis,Suku_Bunga=@Suku_Bunga,Premi=@Premi,Tgl_Buka=@Tgl_Buka,JW=@JW,JT=@JT," & _
                    "Saldo_Awal=@Saldo_Awal,Aktif=@Aktif,Kolektor=@Kolektor,TBS_Rek=@TBS_Rek WHERE No_Rek=@No_Rek"
            End If
            .ExecuteNonQuery()
        End With
        CONN.Close()
        ' The schedule is written only for a new account, and only after the insert, because
        ' JADWAL_AutoDebet selects this No_Rek from TBB_Nasabah_Q. It opens and closes the shared
        ' connection itself, so it runs after this method's own close.
        If Status = "New" Then JADWAL_AutoDebet(txtNo_Rek.Text, dtTanggal.Value.Date, CInt(txtJW.Text))
    End Sub

    ''' <summary>
    ''' Writes the account's premium schedule into TBB_AutoDebet, one row a month for Bulan months
    ''' from Dari, when the account holds a savings account to debit (TBS_Rek).
    ''' </summary>
    Public Shared Sub JADWAL_AutoDebet(ByVal No_Rek As String, ByVal Dari As Date, ByVal Bulan As Integer)
        ' The INSERT…SELECT copies the savings account, customer name, product and premium from
        ' TBB_Nasabah_Q. A row is inserted only when the account is found there with a non-empty
        ' TBS_Rek; a NULL TBS_Rek also fails the <> test.
        Dim CMD As New SqlCommand("INSERT INTO TBB_AutoDebet (No_Rek,TBS_Rek,Nama,Jenis,Premi,Tgl_Premi) " & _
            "SELECT No_Rek,TBS_Rek,Nama_Nasabah,Jenis,Premi,@Tgl_Premi FROM TBB_Nasabah_Q WHERE No_Rek=@No_Rek AND TBS_Rek<>''", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", No_Rek)
        CMD.Parameters.AddWithValue("@Tgl_Premi", Dari)
        ' One command is reused and only the date parameter changes. Each date is counted from
        ' Dari, not from the previous date, so 31 Jan with Bulan 3 gives 31 Jan, the last day of
        ' February and 31 Mar. A Bulan of zero or less writes nothing.
        For i As Integer = 0 To Bulan - 1
            CMD.Parameters("@Tgl_Premi").Value = DateAdd(DateInterval.Month, i, Dari)
            CMD.ExecuteNonQuery()
        Next
        CONN.Close()
    End Sub

    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        ' The opening balance is not checked here because CLEAR_Text sets it to 0.
        If txtNo_ID.Text = "" Or txtNama.Text = "" Or txtBunga.Text = "" Or txtPremi.Text = "" Or txtJW.Text = "" Then
            MsgBox("Data belum Lengkap.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            SIMPAN()
            Fungsi.LOG("Edit/Insert", "Tabungan Berjangka", txtNo_Rek.Text, 0, "")
            MsgBox("Data Tersimpan", MsgBoxStyle.Information)
            ' Switching to "Edit" makes a second click update the same row, instead of inserting
            ' it again and writing a second premium schedule.
            Status = "Edit"
            btnSimpan.Text = "Update"
            ' Refreshes the account list so the saved account appears there.
            TBB_Nasabah_List.btnRefresh.PerformClick()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        ' Order matters here. Status is "New" before CLEAR_Text so product defaults apply, and
        ' GET_NUM then proposes the next number.
        Status = "New"
        CLEAR_Text()
        GET_NUM()
        btnSimpan.Text = "Simpan"
        btnSimpan.Enabled = True
        txtNo_Rek.Select()
    End Sub

    Private Sub TBB_Nasabah_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Jenis()
        ' The opener sets Status before Show. For "Edit", TBB_Nasabah_List fills txtNo_Rek and
        ' calls CEK_Rekening after Load, so only a new account gets a proposed number here.
        ' SELECT_Jenis runs first so CLEAR_Text has a product to take defaults from.
        If Status = "New" Then GET_NUM()
        CLEAR_Text()
        txtNo_Rek.Select()
    End Sub

    Private Sub txtNo_Rek_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter And txtNo_Rek.Text <> "" Then
            ' With AutoNum on, a short entry such as "123" becomes "00000123", the same
            ' eight-digit form GET_NUM proposes.
            If My.Settings.AutoNum = True Then txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
            CEK_Rekening()
        End If
    End Sub

    Private Sub txtNo_ID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_ID.KeyDown
        ' Enter on an empty customer ID, or F5, opens the search list instead of looking up the
        ' name.
        If e.KeyCode = Keys.Enter Then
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
        ' The customer search opens in this form's own MDI parent. The collector and savings
        ' searches below use MDI_Parent unless Mode is "Basic".
        With Nasabah_List
            .Status_Form = "TBB"
            .MdiParent = Me.MdiParent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        With Nasabah
            .Status = "New"
            .Status_Form = "TBB"
            .MdiParent = Me.MdiParent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub cboJenis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJenis.SelectedIndexChanged
        CEK_Jenis()
    End Sub

    Private Sub txtJW_TextChanged(sender As Object, e As EventArgs) Handles txtJW.TextChanged
        HITUNG_JT()
    End Sub

    Private Sub dtTanggal_ValueChanged(sender As Object, e As EventArgs) Handles dtTanggal.ValueChanged
        HITUNG_JT()
    End Sub

    Private Sub txtKolektor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKolektor.Text = "" Then
                btnCariKolektor.PerformClick()
            Else
                CEK_Kolektor()
            End If
        End If
    End Sub

    Private Sub btnCariKolektor_Click(sender As Object, e As EventArgs) Handles btnCariKolektor.Click
        With Find_Kolektor
            .Status = "TBB"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            ' Focus goes to the search box so the user can type a collector's name right away.
            .txtCari.Select()
        End With
    End Sub

    Private Sub btnCariTBS_Click(sender As Object, e As EventArgs) Handles btnCariTBS.Click
        With TBS_Nasabah_List
            .Status_Form = "From TBB"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click, btnIlustrasi.Click
        ' One handler serves both buttons, and sender picks the report. ReportType is set before
        ' Reports_General is shown, which tells it what to print.
        If sender Is btnIlustrasi Then
            ReportType = "TBB Ilustrasi"
        Else
            ReportType = "TBB Nasabah Detail"
        End If
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
