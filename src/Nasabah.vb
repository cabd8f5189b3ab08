' Edits one customer record in TBLNasabah through a form with one text box per column. For a new
' customer the form first reserves a row: GET_NUM builds the next ID, INS_NUM inserts a row
' holding only that ID, and saving later fills that row through an UPDATE. While Status is "New",
' closing the form deletes whatever row txtNo_ID names. Status_Form decides what a save does next:
' either hand the ID back to a caller form and close, or clear the form and reserve a fresh row
' for the next entry.
Imports System.Data.SqlClient
Public Class Nasabah
    ''' <summary>
    ''' Set to "New" while this form holds a reserved placeholder row; closing the form then deletes
    ''' the row named in txtNo_ID.
    ''' </summary>
    Public Status As String
    ''' <summary>
    ''' Code of the form that opened this one; btnSimpan_Click uses it to choose which form receives
    ''' the saved ID.
    ''' </summary>
    Public Status_Form As String
    Sub Populate_Text()
        txtNo_Identitas.Text = "-"
        txtAlamat.Text = My.Settings.Alamat
        txtKota.Text = My.Settings.Kota
        txtProv.Text = My.Settings.Provinsi
        txtPekerjaan.Text = My.Settings.Pekerjaan
        txtPhone.Text = "-"
        txtTempat_L.Text = txtKota.Text
        ' The default birth date is thirty years before today, stored in the text box as the
        ' date's text form.
        txtTanggal_L.Text = DateAdd(DateInterval.Year, -30, Date.Today.Date)
        txtAgama.Text = My.Settings.Agama
    End Sub
    Sub GET_NUM()
        Dim ID As String
        Dim add_zero As String
        Dim LEN As Integer
        Dim num As Integer
        ' The ID is the branch code, the computer ID and the date as yyMMdd, followed by a padded
        ' counter. The LIKE prefix limits MAX to today's IDs from this branch and computer, so the
        ' counter starts again at 1 each day.
        Dim MAX_ID As New SqlCommand("SELECT MAX([No_ID]) AS MaxID FROM TBLNasabah WHERE No_ID LIKE @Prefix", CONN.Open)
        MAX_ID.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim temp As Object = MAX_ID.ExecuteScalar
        ' When there is no ID yet today the query gives DBNull, so the counter starts at 1.
        ' Otherwise the first eight characters are removed and the remainder is parsed as the last
        ' counter; a remainder of "0041" gives num 42.
        If temp Is DBNull.Value Then
            num = 1
            ID = CStr(1)
        Else
            num = CInt(temp.Remove(0, 8))
            num += 1
            ID = num.ToString
        End If
        ' Zero padding brings the counter to four digits: 42 has length 2, gets "00" and ends as
        ' "0042", while 1 ends as "0001".
        LEN = ID.Length
        If LEN = 1 Then
            add_zero = "000"
        ElseIf LEN = 2 Then
            add_zero = "00"
        ElseIf LEN = 3 Then
            add_zero = "0"
        ElseIf LEN = 4 Then
            add_zero = ""
        End If
        ID = (My.Settings.KodeCabang & "") & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd") & add_zero & num.ToString
        txtNo_ID.Text = ID
    End Sub
    ''' <summary>
    ''' Inserts a placeholder row holding only the ID from GET_NUM. This takes the ID before the
    ''' user fills the form, so INS_Nasabah can later save with an UPDATE.
    ''' </summary>
    Sub INS_NUM()
        With New SqlCommand
            .Connection = CONN.Open
            .CommandText = "Insert Into TBLNasabah (No_ID) VALUES(@No_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .ExecuteNonQuery()
        End With
    End Sub
    ''' <summary>
    ''' Saves with an UPDATE rather than an INSERT, into the row that INS_NUM reserved or into the
    ''' loaded row when editing. No_ID is both set and matched, so it stays unchanged.
    ''' </summary>
    Sub INS_Nasabah()
        With New SqlCommand
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@No_Anggota", txtNo_Anggota.Text)
            .Parameters.AddWithValue("@No_Identitas", txtNo_Identitas.Text)
            .Parameters.AddWithValue("@Nama_Nasabah", txtNama.Text)
            .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
            .Parameters.AddWithValue("@Kota", txtKota.Text)
            .Parameters.AddWithValue("@Provinsi", txtProv.Text)
            .Parameters.AddWithValue("@Pekerjaan", txtPekerjaan.Text)
            .Parameters.AddWithValue("@Telephone", txtPhone.Text)
            .Parameters.AddWithValue("@TempatLahir", txtTempat_L.Text)
            .Parameters.AddWithValue("@TanggalLahir", txtTanggal_L.Text)
            .Parameters.AddWithValue("@Agama", txtAgama.Text)
            ' SelectedValue is the Kode column, because SELECT_Wilayah sets ValueMember to it.
            .Parameters.AddWithValue("@Wil", cboWilayah.SelectedValue)
            ' A checked rdo1 stores "Pria"; any other state stores "Wanita", and CEK_Nasabah reads
            ' these back the same way.
            If rdo1.Checked = True Then
                .Parameters.AddWithValue("@Sex", "Pria")
            Else : .Parameters.AddWithValue("@Sex", "Wanita")
            End If
            .CommandText = "UPDATE TBLNasabah SET No_ID=@No_ID,No_Anggota=@No_Anggota,No_Identitas=@No_Identitas,Nama_Nasabah=@Nama_Nasabah,Alamat=@Alamat,Kota=@Kota,Provinsi=@Provinsi,Pekerjaan=@Pekerjaan,Telephone=@Telephone,TempatLahir=@TempatLahir,TanggalLahir=@TanggalLahir,Agama=@Agama,Sex=@Sex,Wil=@Wil WHERE No_ID=@No_ID"
            Try
                .ExecuteNonQuery()
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Blanking txtNo_ID matters to the save flow: FormClosed deletes by the current txtNo_ID, so a
    ''' cleared box keeps the just-saved row from being deleted when the form closes.
    ''' </summary>
    Sub CLEAR_text()
        txtNo_ID.Text = ""
        txtNo_Anggota.Text = ""
        txtNama_Anggota.Text = ""
        txtNo_Identitas.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtKota.Text = ""
        txtProv.Text = ""
        txtPekerjaan.Text = ""
        txtPhone.Text = ""
        txtTempat_L.Text = ""
        txtTanggal_L.Text = ""
        txtAgama.Text = ""
        rdo1.Checked = True
    End Sub
    ''' <summary>
    ''' Looks up a member by txtNo_Anggota and copies name, address and job by column position (1, 2
    ''' and 4) of Anggota_Daftar, so a change in that table's column order would shift these fields.
    ''' Appending "" turns a DBNull into an empty string. The query excludes member number 0, which
    ''' is the value written as the non-member marker when there is no match or any error occurs.
    ''' </summary>
    Sub CEK_Anggota()
        Dim CMD As New SqlCommand
        CMD.Connection = CONN.Open
        CMD.Parameters.AddWithValue("@NoAnggota", txtNo_Anggota.Text)
        CMD.CommandText = "Select * FROM Anggota_Daftar WHERE NoAnggota=@NoAnggota AND NoAnggota<>0"
        Try
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                txtNama_Anggota.Text = Reader.GetValue(1) & ""
                txtNama.Text = Reader.GetValue(1) & ""
                txtAlamat.Text = Reader.GetValue(2) & ""
                txtPekerjaan.Text = Reader.GetValue(4) & ""
            Else
                txtNo_Anggota.Text = 0
                txtNama_Anggota.Text = "Non Anggota"
            End If
        Catch ex As Exception
            txtNo_Anggota.Text = 0
            txtNama_Anggota.Text = "Non Anggota"
        End Try
        ' Focus moves on to the identity number whether or not a member was found.
        txtNo_Identitas.Select()
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Binds cboWilayah to the Wilayah table, showing the Wilayah column and returning Kode as the
    ''' value. This has to run before any code sets SelectedValue to a stored Wil code. On error the
    ''' combo stays unbound and a message is shown.
    ''' </summary>
    Sub SELECT_Wilayah()
        Dim CMD As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim dataset As New DataSet
        Dim dt As New DataTable
        Try
            CMD = New SqlCommand
            CMD.Connection = CONN.Open
            CMD.CommandType = CommandType.Text
            CMD.CommandText = "Select * From Wilayah"
            adapter = New SqlDataAdapter(CMD)
            dataset.Clear()
            adapter.Fill(dataset, "MDT_Wilayah")
            CONN.Close()
            dt = dataset.Tables("MDT_Wilayah")
            With cboWilayah
                .DataSource = dataset.Tables("MDT_Wilayah")
                .DisplayMember = "Wilayah"
                .ValueMember = "Kode"
            End With
        Catch ex As Exception
            MsgBox("ERROR READ Wilayah " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Loads an existing customer for editing. A DBNull column throws here; the error is shown
    ''' and saving is disabled until a customer is read whole, so partly filled fields are not
    ''' written back.
    ''' </summary>
    Sub CEK_Nasabah()
        Dim CMD As New SqlCommand
        Try
            With CMD
                .Connection = CONN.Open
                .CommandText = "SELECT * FROM TBLNasabah WHERE No_ID=@No_ID"
                .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
                Reader = CMD.ExecuteReader
                If Reader.Read Then
                    txtNo_Anggota.Text = Reader.Item("No_Anggota")
                    txtNo_Identitas.Text = Reader.Item("No_Identitas")
                    txtNama.Text = Reader.Item("Nama_Nasabah")
                    txtAlamat.Text = Reader.Item("Alamat")
                    txtKota.Text = Reader.Item("Kota")
                    txtProv.Text = Reader.Item("Provinsi")
                    txtPekerjaan.Text = Reader.Item("Pekerjaan")
                    txtPhone.Text = Reader.Item("Telephone")
                    txtTempat_L.Text = Reader.Item("TempatLahir")
                    txtTanggal_L.Text = Reader.Item("TanggalLahir")
                    txtAgama.Text = Reader.Item("Agama")
                    If Reader.Item("Sex") = "Pria" Then
                        rdo1.Checked = True
                    Else
                        rdo2.Checked = True
                    End If
                    cboWilayah.SelectedValue = Reader.Item("Wil")
                    ' Save is enabled only when the Editing flag allows changes, matching the
                    ' check in Nasabah_Load.
                    btnSimpan.Enabled = Editing
                End If
            End With
        Catch ex As Exception
            btnSimpan.Enabled = False
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Close raises FormClosed before the list refreshes. FormClosed deletes a still-reserved row
    ''' when Status is "New", so the refreshed list does not include that placeholder.
    ''' </summary>
    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Close()
        Nasabah_List.btnRefresh.PerformClick()
    End Sub
    ''' <summary>
    ''' Counts existing customers with exactly the same name; when editing, this count includes the
    ''' row itself if its name was already saved. If the query throws, Jumlah stays 0 and the save
    ''' goes ahead without asking.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        Dim Jumlah As Integer
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                .CommandText = "SELECT ISNULL(COUNT(Nama_Nasabah),0) FROM TBLNasabah WHERE Nama_Nasabah=@Nama_Nasabah"
                .Parameters.AddWithValue("@Nama_Nasabah", txtNama.Text)
                Reader = CMD.ExecuteReader
                While Reader.Read
                    Jumlah = Reader.GetValue(0)
                End While
            End With
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        If Jumlah > 0 Then
            Msg = MsgBox("Untuk menghindari Duplikat Entri, Sudah ada " & Jumlah & " Nasabah Dengan Nama " & txtNama.Text & ". Lanjutkan Menyimpan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If Msg = MsgBoxResult.No Then Exit Sub
        End If
        INS_Nasabah()
        Fungsi.LOG("Edit/Insert", "Nasabah", txtNo_ID.Text, 0, "")
        ' Each listed Status_Form code hands the saved ID to its caller form, which reloads the
        ' record through its own CEK_Nasabah, and this form is then cleared and closed. CLEAR_text
        ' comes before Close with Status "New", so the delete in FormClosed no longer targets the
        ' saved ID.
        If Status_Form = "PB" Then
            With PB_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        ElseIf Status_Form = "Adm" Then
            With Administrasi_Kredit
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        ElseIf Status_Form = "TBS" Then
            With TBS_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        ElseIf Status_Form = "TBB" Then
            With TBB_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        ElseIf Status_Form = "KRK" Then
            With KRK_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        ElseIf Status_Form = "TBJ" Then
            With TBJ_Nasabah
                .txtNo_ID.Text = txtNo_ID.Text
                .CEK_Nasabah()
            End With
            CLEAR_text()
            Status = "New"
            Close()
        Else
            ' With no caller code the form stays open for the next entry. The list is set to
            ' search by this name, a new ID is reserved, the defaults are refilled, and then the
            ' list refreshes.
            With Nasabah_List
                .txtCari.Text = txtNama.Text
                .cboCari.Text = "Nama_Nasabah"
            End With
            CLEAR_text()
            Status = "New"
            GET_NUM()
            INS_NUM()
            Populate_Text()
            Nasabah_List.btnRefresh.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' After a save the box is blank. On a new form closed without saving, it still holds the
    ''' placeholder ID from INS_NUM.
    ''' </summary>
    Private Sub Nasabah_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            With New SqlCommand
                .Connection = CONN.Open
                .CommandText = "Delete From TBLNasabah WHERE No_ID=@No_ID"
                .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
                .ExecuteNonQuery()
            End With
        End If
    End Sub
    ''' <summary>
    ''' In New mode the form reserves an ID and fills defaults at load. For an existing record,
    ''' Editing decides whether Save is allowed, with a warning when it is not.
    ''' </summary>
    Private Sub Nasabah_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        SELECT_Wilayah()
        If Status = "New" Then
            GET_NUM()
            INS_NUM()
            Populate_Text()
        Else
            If Editing = False Then
                btnSimpan.Enabled = False
                MsgBox("Anda Tidak Dapat Melakukan Perubahan Terhadap Data Ini. ", MsgBoxStyle.Exclamation)
            Else
                btnSimpan.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Report_Adm receives only the ID. It is shown inside MDI_Parent unless Mode is "Basic".
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ReportType = "Data Nasabah"
        With Report_Adm
            .No_ID = txtNo_ID.Text
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter moves focus through the fields in entry order; the chain ends at the Save button in
    ''' txtAgama_KeyDown.
    ''' </summary>
    Private Sub txtNo_Identitas_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Identitas.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNama.Select()
        End If
    End Sub

    Private Sub txtNama_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNama.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAlamat.Select()
        End If
    End Sub

    Private Sub txtAlamat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAlamat.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKota.Select()
        End If
    End Sub

    Private Sub txtKota_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKota.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtProv.Select()
        End If
    End Sub

    Private Sub txtProv_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProv.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPekerjaan.Select()
        End If
    End Sub

    Private Sub txtPekerjaan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPekerjaan.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPhone.Select()
        End If
    End Sub

    Private Sub txtPhone_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPhone.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtTempat_L.Select()
        End If
    End Sub

    Private Sub txtTempat_L_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTempat_L.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtTanggal_L.Select()
        End If
    End Sub

    Private Sub txtTanggal_L_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTanggal_L.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAgama.Select()
        End If
    End Sub

    Private Sub txtAgama_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAgama.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up the typed member number, while F5 opens the member list through btnCari.
    ''' </summary>
    Private Sub txtNo_Anggota_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNo_Anggota.KeyDown
        If e.KeyCode = Keys.Enter Then
            CEK_Anggota()
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub btnCari_Click(sender As Object, e As EventArgs) Handles btnCari.Click
        With Anggota_List
            ' Marks the member list as opened from this form.
            .Status_Form = "From Nasabah"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
