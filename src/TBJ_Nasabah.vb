Imports System.Data.SqlClient

''' <summary>
''' Entry form for a term deposit. Status is "New" or "Edit". A new deposit's row is reserved when
''' Enter is pressed in the account box, and removed again if the deposit is never saved.
''' </summary>
Public Class TBJ_Nasabah

    Public Status As String 'Variable untuk Status Form
    Private Jurnaling As Boolean
    Private Reserved_Rek As String = ""

    ''' <summary>
    ''' Proposes MAX(No_Rek)+1 padded to eight digits: "00000042" converts to the Integer 42, which
    ''' drops the zeros, then becomes 43 and "00000043". An empty table gives "00000001". The
    ''' padding covers at most eight digits. Nothing is written here; the row only appears when
    ''' INS_NUM runs.
    ''' </summary>
    Sub GET_NUM() 'Prosedure mendapatkan nomor berurut
        Try 'Handle exception that happend while reader is busy
            Dim getID, ID As String
            Dim len, number As Integer
            Dim com As New SqlCommand("SELECT MAX([No_Rek]) AS MaxID FROM TBJ_Nasabah", CONN.Open)
            Dim MaxID As Object = com.ExecuteScalar
            If MaxID Is System.DBNull.Value Then 'Jika row kosong
                number = 1 'Going to first value
                ID = "0000000" & number.ToString 'Menambahkan string '0' kedepan angka
            ElseIf MaxID = 0 Then 'Jika row kosong
                number = 1 'Going to first value
                ID = "0000000" & number.ToString 'Menambahkan string '0' kedepan angka
            Else
                'revalue the object that has Max result
                ID = MaxID
                number = ID.Remove(0, 0) 'Menghilangkan 0 berseri
                number += 1 'Automatically increasing number
                'Call value to string for next handling
                ID = number.ToString
                'Start determine optimal string array between 0 and value
                len = ID.Length
                If len = 1 Then getID = "0000000"
                If len = 2 Then getID = "000000"
                If len = 3 Then getID = "00000"
                If len = 4 Then getID = "0000"
                If len = 5 Then getID = "000"
                If len = 6 Then getID = "00"
                If len = 7 Then getID = "0"
                If len = 8 Then getID = ""
                ID = ID.Insert(0, getID)
                'Sending calculated value to text
            End If
            txtNo_Rek.Text = ID
            CONN.Close()
        Catch ex As Exception
            txtNo_Rek.Select()
        End Try
    End Sub
    ''' <summary>
    ''' Reserves the account number by inserting a row holding only No_Rek and Kas_ID.
    ''' UPDATE_TBJ_Nasabah later fills the other columns of this same row, and Batal or closing the
    ''' form deletes it while Status is "New".
    ''' </summary>
    Sub INS_NUM() 'Prosedure Insert Tabungan Nasabah No Rek
        Dim cmd As New SqlCommand 'Call SQLCommand 
        With cmd
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .CommandText = "Insert Into TBJ_Nasabah (No_Rek,Kas_ID) VALUES(@No_Rek,@Kas_ID)"
            .Parameters.Clear() 'Clear Parameter lama.
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Try
                .ExecuteNonQuery()
                Reserved_Rek = txtNo_Rek.Text
                CONN.Close()
            Catch ex As Exception 'Eksekusi Exception Error.
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
    Sub CEK_Nasabah() 'Sub untuk cek data Nasabah
        Dim cmd As New SqlCommand 'Call SQLCommand 
        With cmd
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .CommandText = "Select Nama_Nasabah From TBLNasabah Where No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With
        Try 'Handle exception that happend while reader is busy
            Reader = cmd.ExecuteReader()
            If Reader.Read Then 'Jika ada data
                txtNama.Text = Reader.GetValue(0) 'Menampilkan data Nama Nasabah
                txtBunga.Select() 'Mengaktifkan textbox Bunga
            Else
                ' When no customer matches, txtNama keeps whatever it held before.
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            CONN.Close()
        Catch
            CONN.Close()
        End Try
    End Sub
    Sub CEK_Textbox() 'Sub untuk Cek Variable diisi
        If txtNo_ID.Text <> "" And txtNama.Text <> "" And txtBunga.Text <> "" And txtSimpanan.Text <> "" Then
            ' All four of ID, name, rate and amount must be non-empty. CDec throws on a
            ' non-numeric amount and nothing catches it here. The format uses the current
            ' culture's group separator, e.g. 1500000 shows as "1,500,000" in en-US;
            ' UPDATE_TBJ_Nasabah parses it back in the same culture.
            txtSimpanan.Text = Format(CDec(txtSimpanan.Text), "###,##0")
            btnPrint.Enabled = True
            btnSimpan.Enabled = True
            btnBatal.Enabled = True
            btnSimpan.Focus() 'Mengaktifkan button Save
        Else
            MsgBox("Data belum Lengkap.", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Sub UPDATE_TBJ_Nasabah() 'Sub untuk update Deposito Nasabah
        Dim cmd As New SqlCommand 'Call SQLCommand 
        With cmd
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text) 'Parameter No Rek
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            ' Rate and amount are parsed with the current culture, and the amount may carry group
            ' separators.
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBunga.Text))
            ' Interest tax is always stored as 0; txtTax_Int is not read.
            .Parameters.AddWithValue("@Pajak_Bunga", 0)
            .Parameters.AddWithValue("@Tgl_Simpan", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@JW", txtJW.Text)
            .Parameters.AddWithValue("@Simpanan", Convert.ToDecimal(Convert.ToDecimal(txtSimpanan.Text)))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@TBS_Rek", txtTBS_Rek.Text)
            .Parameters.AddWithValue("@Data_Lama", Chk_Lama.Checked)
            ' These three texts must match the items added in TBJ_Nasabah_Load and the values 0, 1
            ' and 2 read back in CEK_Rekening. If none matches, @Auto_Perpanjang is never added
            ' and the command fails.
            If cboPerpanjang.Text = "Jangan Perpanjang" Then .Parameters.AddWithValue("@Auto_Perpanjang", 0)
            If cboPerpanjang.Text = "1 Bulan" Then .Parameters.AddWithValue("@Auto_Perpanjang", 1)
            If cboPerpanjang.Text = "Sesuai Jangka Waktu" Then .Parameters.AddWithValue("@Auto_Perpanjang", 2)
            ' Any selection other than "/Tahun", including an empty one, stores 0.
            If cboPBunga.Text = "/Tahun" Then
                .Parameters.AddWithValue("@Tahunan", 1)
            Else
                .Parameters.AddWithValue("@Tahunan", 0)
            End If

            ' The WHERE clause needs the row reserved by INS_NUM. Without that row the update
            ' changes nothing and raises no error.
            .CommandText = "UPDATE TBJ_Nasabah SET No_Rek=@No_Rek,No_ID=@No_ID,Suku_Bunga=@Suku_Bunga,Pajak_Bunga=@Pajak_Bunga,Tgl_Simpan=@Tgl_Simpan,JW=@JW,Simpanan=@Simpanan,Jurnal_ID=@Jurnal_ID,TBS_Rek=@TBS_Rek,Data_Lama=@Data_Lama,Auto_Perpanjang=@Auto_Perpanjang,Tahunan=@Tahunan WHERE No_Rek=@No_Rek" 'SQL statement untuk update tabel TBJ_Nasabah
        End With
        ' There is no Try here, so a failed update propagates to the caller.
        cmd.ExecuteNonQuery() 'Execute SQL Command Non Query
        CONN.Close() 'Tutup koneksi ke database
    End Sub
    ''' <summary>
    ''' Does not touch txtNo_Rek or txtJurnal_ID; the callers reset those themselves.
    ''' </summary>
    Sub CLEAR_Text() 'Prosedure Clear text
        txtNo_ID.Text = ""
        txtNama.Text = ""
        txtBunga.Text = ""
        txtTax_Int.Text = ""
        txtJW.Text = ""
        txtSimpanan.Text = ""
        txtTBS_Rek.Text = ""
        Chk_Lama.Checked = False
        cboPBunga.Text = "/Bulan"
    End Sub
    Sub DELETE_TBJ_Nasabah() 'Prosedure delete TBJ
        Dim cmd As New SqlCommand 'Call SQLCommand 
        With cmd
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .CommandText = "DELETE From TBJ_Nasabah WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        cmd.ExecuteNonQuery()
        CONN.Close()
    End Sub
    ''' <summary>
    ''' btnSimpan is left as it is; only Enable_Content changes it.
    ''' </summary>
    Sub Disable_Content() 'Prosedure Disable text
        txtNo_ID.Enabled = False 'Menonaktikan textbox No ID
        txtBunga.Enabled = False 'Menonaktikan textbox Bunga
        txtTax_Int.Enabled = False
        dtTanggal.Enabled = False
        txtJW.Enabled = False
        txtSimpanan.Enabled = False
        btnCari.Enabled = False
        btnNew.Enabled = False
        btnCariTBS.Enabled = False
    End Sub
    Sub Enable_Content() 'Prosedure Enable text
        txtNo_ID.Enabled = True 'Mengaktifkan textbox No_ID
        btnCari.Enabled = True
        btnNew.Enabled = True
        txtBunga.Enabled = True 'Mengaktifkan textbox Bunga
        txtTax_Int.Enabled = True
        dtTanggal.Enabled = True
        txtJW.Enabled = True
        txtSimpanan.Enabled = True
        btnCariTBS.Enabled = True
        btnSimpan.Enabled = True
    End Sub
    Sub CEK_Rekening() 'Sub untuk cek data Rekening
        Dim cmd As New SqlCommand 'Call SQLCommand 
        With cmd
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .CommandText = "SELECT * FROM TBJ_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try 'Handle exception that happend while reader is busy
            Reader = cmd.ExecuteReader()
            If Reader.Read Then 'Jika ada data
                'Call data to textbox and other control
                txtNo_ID.Text = Reader("No_ID") 'Menampilkan data No ID Nasabah
                txtNama.Text = Reader("Nama_Nasabah") 'Menampilkan data Nama Nasabah
                txtBunga.Text = Reader("Suku_Bunga") 'Menampilkan data Suku Bunga
                cboPBunga.Text = Reader("PBunga") 'Menampilkan data Periode Bunga
                dtTanggal.Text = Reader("Tgl_Simpan") 'Menampilkan data Tanggal Deposit
                txtJW.Text = Reader("JW") 'Menampilkan data Jangka Waktu Deposit
                txtSimpanan.Text = Reader("Simpanan") 'Menampilkan data Saldo awal Deposit
                txtTBS_Rek.Text = Reader("TBS_Rek") 'Menampilkan data No Rekening Tabungan Sukarela
                txtJurnal_ID.Text = Reader("Jurnal_ID") 'Menampilkan data Jurnal ID
                Chk_Lama.Checked = Reader("Data_Lama") 'Menampilkan data Data Lama
                txtTax_Int.Text = 0
                If Reader("Auto_Perpanjang") = 0 Then cboPerpanjang.Text = "Jangan Perpanjang"
                If Reader("Auto_Perpanjang") = 1 Then cboPerpanjang.Text = "1 Bulan"
                If Reader("Auto_Perpanjang") = 2 Then cboPerpanjang.Text = "Sesuai Jangka Waktu"
                Status = "Edit" 'Mengganti Status ke Edit
                btnSimpan.Text = "Update" 'Mengganti teks button simpan menjadi Update
                ' Posted and Editing are set outside this form. An unposted record opens for
                ' editing only when Editing is True; a posted one is shown read-only without a
                ' message.
                If Posted = False Then 'If Jurnal pembayaran belum ditutup
                    If Editing = False Then
                        Disable_Content()
                        btnSimpan.Enabled = False
                        MsgBox("Anda Tidak Mempunyai Akses Merubah Data.", MsgBoxStyle.Exclamation)
                    Else
                        Enable_Content()
                    End If
                Else
                    Disable_Content()
                End If
            Else
                'If data didnt exist then prepare insert features 
                Reader.Close()
                CONN.Close()
                Status = "New" 'Ubah status menjadi New
                ' No row has this number, so the number is reserved as typed (without GET_NUM's
                ' padding) and the form switches to insert mode.
                Enable_Content()
                Posted = False
                INS_NUM() 'Call function Insert Number
                GET_NUM_JURNAL()
                txtNo_ID.Select()
                btnSimpan.Text = "Simpan"
                Enable_Content()
            End If
        Catch ex As Exception 'Jika ketemu, eksekusi pesan error.
            MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Runs whether or not the account was found, and also after an error. The number stays
        ' locked until Simpan or Batal resets the form.
        txtNo_Rek.Enabled = False
        btnBatal.Enabled = True
        If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
        CONN.Close()
    End Sub
    Sub GET_NUM_JURNAL() 'Prosedure mendapatkan nomor jurnal
        ' txtJurnal_ID is disabled, so a new deposit is saved with the literal "Auto" as Jurnal_ID
        ' and prints it as No_Trx.
        txtJurnal_ID.Text = "Auto"
    End Sub
    Sub GET_PARAMETER() 'Sub untuk parameter laporan
        ' Each block below looks up a parameter by name, so every name must exist in the loaded
        ' .rpt or Item throws. GET_System runs again here to refresh Naper, Alamat and Telpon.
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields 'Set variable
        GET_System() 'Call function GET_System
        'Pass data to Crystal Report
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper") '//Get Parameter name
        crParameterValues = crParameterFieldLocation.CurrentValues '//Set the parameter values
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Naper 'Set data
        crParameterValues.Add(crParameterDiscreteValue) 'Add to report parameter
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues) '//Apply the current values to the parameter

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = dtTanggal.Value
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jenis_Bayar")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = "Deposito"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        ' The amount goes to the report as the formatted text in the box, not as a number.
        crParameterDiscreteValue.Value = txtSimpanan.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)


        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jurnal_ID")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
    Sub GET_System() 'Sub untuk ambil data di setting perusahaan
        cmdSystem = New SqlCommand 'Call SQLCommand
        With cmdSystem
            .Connection = CONN.Open 'CONN sebagai koneksi ke database
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try 'Handle exception that happend while reader is busy
            Reader = cmdSystem.ExecuteReader()
            ' If System has several rows, the last row's values win; an empty table leaves the
            ' previous values.
            Do While Reader.Read() 'Selama masih ada data
                Naper = Reader.GetValue(0) 'Menampilkan data Nama Perusahaan
                Alamat = Reader.GetValue(1) 'Menampilkan data Alamat Perusahaan
                Telpon = Reader.GetValue(2) 'Menampilkan data Tlp Perusahaan
            Loop
        Catch ex As Exception 'Jika ketemu, eksekusi pesan error.
            ' Dashes keep the report parameters filled when reading fails.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close() 'Tutup koneksi ke database
        End Try
        CONN.Close() 'Tutup koneksi ke database
    End Sub
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Nasabah_List
            .Status_Form = "TBJ"
            .MdiParent = Me.MdiParent
            .Show() 'Menampilkan form Nasabah_List
            .Focus() 'Mengaktifkan form Nasabah_List
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With Nasabah
            .Status = "New"
            .Status_Form = "TBJ"
            .MdiParent = Me.MdiParent
            .rdo1.Checked = True
            .Show() 'Menampilkan form Nasabah
            .Focus() 'Mengaktifkan form Nasabah
        End With
    End Sub

    Private Sub txtNo_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_ID.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            If txtNo_ID.Text = "" Then 'Jika terdata tidak ada
                btnCari.PerformClick()
            Else
                CEK_Nasabah()
            End If
        End If
        If e.KeyCode = Keys.F5 Then btnCari.PerformClick()
    End Sub

    ''' <summary>
    ''' Removes the reserved row of an unsaved new deposit. After a save the box holds the next
    ''' proposed number, which has no row unless Enter reserved it, so the delete then removes
    ''' nothing.
    ''' </summary>
    Private Sub TBJ_Nasabah_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Status = "New" Then
            If Not txtNo_Rek.Text = "" AndAlso txtNo_Rek.Text = Reserved_Rek Then
                DELETE_TBJ_Nasabah()
            End If
        End If
    End Sub

    Private Sub TBJ_Nasabah_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        ' The caller must set Status before the form is shown; only "New" proposes an account
        ' number.
        If Status = "New" Then GET_NUM() 'Call function Get Number
        txtNo_Rek.Enabled = True
        Disable_Content()
        ' Unless Data_Awal is "Locked", Data Lama starts ticked, so new deposits default to the
        ' not-journalled path checked in btnSimpan_Click.
        If My.Settings.Data_Awal = "Locked" Then
            Chk_Lama.Checked = False
            Chk_Lama.Enabled = False
        Else
            Chk_Lama.Checked = True
            Chk_Lama.Enabled = True
        End If
        With cboPerpanjang
            .Items.Clear()
            .Items.Add("Jangan Perpanjang")
            .Items.Add("1 Bulan")
            .Items.Add("Sesuai Jangka Waktu")
        End With
        ' Existing records get their renewal option from CEK_Rekening instead.
        If Status = "New" Then cboPerpanjang.Text = "1 Bulan"
        With cboPBunga
            .Items.Clear()
            .Items.Add("/Bulan")
            .Items.Add("/Tahun")
            .Text = "/Bulan"
        End With
        ' Runs last, so every opening starts on today's date; CEK_Rekening overwrites it for a
        ' stored record.
        dtTanggal.Value = Date.Today.Date
    End Sub

    Private Sub txtBunga_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunga.GotFocus
        If txtBunga.Text = "" Then
            ' Offers the default rate only when the box is empty, so a loaded rate is kept.
            txtBunga.Text = My.Settings.TBJ_Bunga
            txtBunga.Select()
        End If
    End Sub

    Private Sub txtBunga_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            txtTax_Int.Text = 0
            ' Only a new deposit has its date reset to today; an edited record keeps its stored
            ' date.
            If Status = "New" Then dtTanggal.Value = Date.Today.Date
            dtTanggal.Select()
        End If
    End Sub

    Private Sub txtSaldo_Awal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSimpanan.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            ' Enter on the amount opens the savings account search, since txtTBS_Rek cannot be
            ' typed into.
            btnCariTBS.PerformClick()
        End If
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' With Data Lama ticked, a new deposit is saved without a journal entry, so the user must
        ' confirm. Edits skip the question.
        If Chk_Lama.Checked = True And Status = "New" Then
            Msg = MsgBox("'Data Lama' Tercentang. Penerimaan Deposito Ini Tidak Akan Dijurnal. Lanjutkan?", MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo)
            If Msg = vbNo Then Exit Sub
        End If
        If Posted = False Then 'Jika tidak kunci buka
            Try
                UPDATE_TBJ_Nasabah()
            Catch ex As Exception
                CONN.Close()
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
            Reserved_Rek = ""
            LOG("Edit/Insert", "Nasabah Deposito", txtNo_Rek.Text, txtSimpanan.Text, "")
            MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
            ' LOG above must run before the number is cleared, since it records txtNo_Rek. GET_NUM
            ' then proposes the next number, and CLEAR_Text leaves that box alone.
            txtNo_Rek.Text = "" 'Merubahstatus No_Rek menjadi kosong
            txtJurnal_ID.Text = "" 'Merubahstatus Jurnal_ID menjadi kosong
            Posted = False
            GET_NUM() 'Call function Get Number
            txtNo_Rek.Enabled = True
            txtNo_Rek.Select() 'Mengaktifkan textbox No_Rek
            CLEAR_Text() 'Call function Clear_Text
            Status = "New"
            cboPerpanjang.Text = "1 Bulan"
        Else
            MsgBox("Transaksi Sudah Ditutup. Perubahan tidak dapat dilakukan.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close() 'Menutup Form TBJ_Nasabah
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        If Status = "New" Then
            ' Only an unsaved new deposit is deleted. Cancelling an edit discards the changes on
            ' screen but keeps the stored row.
            If Not txtNo_Rek.Text = "" AndAlso txtNo_Rek.Text = Reserved_Rek Then
                DELETE_TBJ_Nasabah()
            End If
        End If
        Reserved_Rek = ""
        txtNo_Rek.Text = "" 'Merubahstatus No_Rek menjadi kosong
        txtJurnal_ID.Text = "" 'Merubahstatus Jurnal_ID menjadi kosong
        Posted = False
        GET_NUM() 'Call function Get Number
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select() 'Mengaktifkan textbox No_Rek
        CLEAR_Text() 'Call function Clear_Text
        Status = "New"
        Disable_Content()
    End Sub

    Private Sub txtTax_Int_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTax_Int.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            If Status = "New" Then dtTanggal.Value = Date.Today.Date 'Kembali ke tanggal hari ini
            dtTanggal.Select() 'Aktifkan Tanggal
        End If
    End Sub

    Private Sub dtTanggal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtTanggal.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            ' A blank term defaults to 12 months.
            If txtJW.Text = "" Then txtJW.Text = 12
            txtJW.Select() 'Aktifkan Jangka Waktu textbox
        End If
    End Sub

    Private Sub txtJW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJW.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            ' A blank amount starts at 0.
            If txtSimpanan.Text = "" Then txtSimpanan.Text = 0
            txtSimpanan.Select() 'Aktifkan Simpanan textbox
        End If
    End Sub

    Private Sub btnPrint_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenu.Show(btnPrint, e.Location)
        End If
    End Sub

    Private Sub BuktiKasMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiKasMasukToolStripMenuItem.Click
        ' Terbilang gets whole rupiah. Convert.ToInt64 rounds to the nearest integer with ties to
        ' even, so 1,500,000.50 gives 1500000. Bilangan must be set before GET_PARAMETER reads it.
        Bilangan = Terbilang(Convert.ToInt64(Convert.ToDecimal(Convert.ToDecimal(txtSimpanan.Text)))) & " Rupiah"
        GET_System()
        cryRpt.Close()
        cryRpt.Load(Application.StartupPath + "\Report\rptTBJ_BKM.rpt")
        GET_PARAMETER()
        CrDBLogin() 'Reset report login
        CR.ReportSource = cryRpt 'Set report source
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    Private Sub DetailNasabahKartuDepositoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailNasabahKartuDepositoToolStripMenuItem.Click
        ReportType = "TBJ Nasabah Detail" 'Ubah variable tipe laporan
        With Reports_General
            If Not Mode = "Basic" Then .MdiParent = MDI_Parent 'Form Parent diset jadi Form Menu.
            .Show() 'Menampilkan Form General_Report
            .Focus()
        End With
    End Sub

    Private Sub btnCariTBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariTBS.Click
        With TBS_Nasabah_List
            .Status_Form = "From TBJ" 'Ubah variable Status Form
            If Not Mode = "Basic" Then .MdiParent = MDI_Parent 'Form Parent diset jadi Form Menu.
            .Show() 'Menampilkan Form TBS_Nasabah_List
            .Focus() 'Mengaktifkan form TBS_Nasabah_List
        End With
    End Sub

    Private Sub txtNo_Rek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then 'Jika menekan tombol ENTER
            ' An empty number is ignored; any other text is looked up exactly as typed.
            If txtNo_Rek.Text = "" Then
                Exit Sub
            Else
                CEK_Rekening()
            End If
        End If
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath + "\Report\rptTBJ_BKM.rpt"
        Edit_layout()
    End Sub

    Private Sub SyaratSuratPernyataanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyaratSuratPernyataanToolStripMenuItem.Click
        ReportType = "TBJ Nasabah Detail Back" 'Ubah variable tipe laporan
        With Reports_General
            If Not Mode = "Basic" Then .MdiParent = MDI_Parent 'Form Parent diset jadi Form Menu.
            .Show() 'Menampilkan Form General_Report
            .Focus()
        End With
    End Sub
End Class
