' Maintains savings accounts on a Windows Forms screen. An account number typed into txtNo_Rek, or
' generated by GET_NUM, is looked up in TBS_Nasabah, and the form is then either filled for
' editing or cleared for a new entry. The Status field ("New" or "Edit") and the save button's
' caption ("Simpan" or "Update") carry the mode from the lookup through the field-enabling rules
' to the save, which inserts or updates the row. Account-type defaults come from TBS_Jenis, names
' come from TBLNasabah and TBS_Kolektor, and an optional image is stored as a resized PNG. Saving
' a new account not flagged as old data also writes an opening entry to TBS_Transaksi, and a
' Crystal report prints a receipt for the opening balance.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Reflection.MethodBase

Public Class TBS_Nasabah
    ''' <summary>
    ''' Holds "New" or "Edit". FIRST_Load reads it to decide whether to generate a number,
    ''' Enable_Content and CEK_Jenis branch on it, and btnSimpan_Click passes it to LOG.
    ''' </summary>
    Public Status As String
    Private Jurnaling As Boolean

    ''' <summary>
    ''' These fields hold the account-type lookup. SELECT_Jenis fills dsTBS_Jenis under the table
    ''' name MDT_TBS_Jenis, and CEK_Rekening binds cboJenis to that same table, so the two names
    ''' must stay in step.
    ''' </summary>
    Private strSQLTBS_Jenis As String
    Private cmdTBS_Jenis As SqlCommand
    Private daTBS_Jenis As SqlDataAdapter
    Private drTBS_Jenis As SqlDataReader
    Private dsTBS_Jenis As New DataSet
    Private dtTBS_Jenis As New DataTable
    Private dvTBS_Jenis As DataView

    ''' <summary>
    ''' Returns a new bitmap of exactly the requested size, drawn with high-quality bicubic
    ''' interpolation. The caller owns the result and must dispose it. In both branches the output
    ''' takes size.Width and size.Height, so a 400x300 source asked for at 135x135 comes back
    ''' stretched to a square.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal image As Image, _
    ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = False) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = _
                CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = _
                CSng(size.Height) / CSng(originalHeight)
            Dim percent As Single = If(percentHeight < _
                percentWidth, percentHeight, percentWidth)
            newWidth = size.Width
            newHeight = size.Height
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        ' The target bitmap is created at the final dimensions, and DrawImage scales the whole
        ' source into it from the top-left corner.
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using graphicsHandle As Graphics = _
            Graphics.FromImage(newImage)
            graphicsHandle.InterpolationMode = _
                Drawing2D.InterpolationMode.HighQualityBicubic
            graphicsHandle.DrawImage(image, 0, 0, _
                newWidth, newHeight)
        End Using
        Return newImage
    End Function

    ''' <summary>
    ''' Puts the form back into its starting state: fields cleared, save and cancel disabled,
    ''' caption set to "Simpan", and the account-number box focused. It also reloads the account
    ''' types, so it runs both on form load and after each save or cancel.
    ''' </summary>
    Public Sub FIRST_Load()
        Call CLEAR_Text()

        btnSimpan.Enabled = False
        btnBatal.Enabled = False

        btnSimpan.Text = "Simpan"

        chkAktif.CheckState = CheckState.Checked

        ' A fresh account number is proposed only in "New" mode. Callers that change Status after
        ' calling this method affect whether a number appears.
        If Status = "New" Then
            Call GET_NUM()
        End If


        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()
        Call SELECT_Jenis()
    End Sub
    ''' <summary>
    ''' Proposes the next account number as an 8-digit, zero-padded string based on the current
    ''' maximum No_Rek. If anything fails, it leaves txtNo_Rek as it was and focuses it.
    ''' </summary>
    Public Sub GET_NUM()
        Try
            ' MAX works on the No_Rek column as stored, so the result depends on how that column
            ' is typed and ordered.
            Dim strCMD As New SqlCommand("SELECT MAX([No_Rek]) AS MaxID FROM TBS_Nasabah", CONN.Open)

            Dim No As Object = strCMD.ExecuteScalar
            Dim Number As Integer
            Dim fNumber As String
            ' An empty table gives DBNull, and that case, like a maximum of zero, starts numbering
            ' at "00000001".
            If No Is DBNull.Value Then
                Number = 1
                fNumber = "0000000" & Number.ToString
            ElseIf No = 0 Then

                Number = 1
                fNumber = "0000000" & Number.ToString
            Else
                ' The stored maximum loses its first character and any dots before it is
                ' converted. For example, "00000012" becomes "0000012", which is 12; adding one
                ' gives 13.
                fNumber = No
                Number = fNumber.Remove(0, 0)
                Number = fNumber.Remove(0, 1).Replace(".", "")
                Number = Number + 1
                fNumber = Number.ToString
                Dim len As Integer = fNumber.Length

                Dim strLen As String
                ' Pads the incremented number to 8 characters. For example, 13 has length 2, so
                ' six zeros are added to give "00000013". A number longer than 8 digits gets no
                ' padding.
                If len = 1 Then
                    strLen = "0000000"
                ElseIf len = 2 Then
                    strLen = "000000"
                ElseIf len = 3 Then
                    strLen = "00000"
                ElseIf len = 4 Then
                    strLen = "0000"
                ElseIf len = 5 Then
                    strLen = "000"
                ElseIf len = 6 Then
                    strLen = "00"
                ElseIf len = 7 Then
                    strLen = "0"
                ElseIf len = 8 Then
                    strLen = ""
                End If

                fNumber = fNumber.Insert(0, strLen)

            End If
            txtNo_Rek.Text = fNumber

            CONN.Close()
        Catch ex As Exception
            txtNo_Rek.Select()
        End Try

    End Sub
    ''' <summary>
    ''' Locks every editable detail field and the lookup buttons. txtNo_Rek, txtNama and cboJenis
    ''' are left as they are, so the account number stays the entry point.
    ''' </summary>
    Public Sub Disable_Content()
        txtNo_ID.Enabled = False
        txtBunga.Enabled = False
        txtPajak.Enabled = False
        txtPotongan.Enabled = False
        txtSaldo_Awal.Enabled = False
        txtKolektor.Enabled = False
        btnCari.Enabled = False
        btnNew.Enabled = False
        btnCariKolektor.Enabled = False

        btnSimpan.Enabled = False

        Chk_Lama.Enabled = False
        chkAktif.Enabled = False
    End Sub

    Public Sub Enable_Content()
        ' With Data_Awal "Locked" no account can be marked as old data. Any other value defaults
        ' a new account to old data and lets the user change it.
        If My.Settings.Data_Awal = "Locked" Then
            Chk_Lama.Checked = False
            Chk_Lama.Enabled = False
        Else
            If Status = "New" Then
                Chk_Lama.Checked = True
            End If
            Chk_Lama.Enabled = True
        End If

        txtNo_ID.Enabled = True
        txtBunga.Enabled = True
        txtKolektor.Enabled = True
        txtPajak.Enabled = True
        txtPotongan.Enabled = True

        ' The opening balance can be typed only for accounts marked as old data while Data_Awal is
        ' "On Progress". When the account is not old data, the balance is forced to 0 and locked.
        If Chk_Lama.Checked = True Then
            If Status = "New" And My.Settings.Data_Awal = "On Progress" Then
                txtSaldo_Awal.Enabled = True
            ElseIf Status = "New" And My.Settings.Data_Awal = "Locked" Then
                txtSaldo_Awal.Enabled = False
            ElseIf Status = "Edit" And My.Settings.Data_Awal = "Locked" Then
                txtSaldo_Awal.Enabled = False
            ElseIf Status = "Edit" And My.Settings.Data_Awal = "On Progress" Then
                txtSaldo_Awal.Enabled = True
            End If
        Else
            ' Setting the text to 0 ensures the save converts a valid decimal for accounts that
            ' carry no opening balance.
            txtSaldo_Awal.Text = 0
            txtSaldo_Awal.Enabled = False
        End If
        chkAktif.Enabled = True

        btnCari.Enabled = True
        btnNew.Enabled = True
        btnCariKolektor.Enabled = True
        btnSimpan.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the inputs to defaults: empty text, zero amounts, active and admin ticked, not old
    ''' data, no image. txtPotongan is assigned twice, and the later empty string is the value that
    ''' stays.
    ''' </summary>
    Public Sub CLEAR_Text()
        txtNo_ID.Text = ""
        txtNama.Text = ""
        txtBunga.Text = ""
        txtPajak.Text = 0
        txtPotongan.Text = 0
        txtSaldo_Awal.Text = 0
        txtKolektor.Text = ""

        Chk_Lama.Checked = False
        chkAktif.Checked = True
        chkAdm.Checked = True
        PicGambar.Image = Nothing
        txtSaldo_Min_Bunga.Text = ""
        txtPengendapan.Text = ""
        ' After this line txtPotongan is empty. btnSimpan_Click sets it back to 0 after its own
        ' reset.
        txtPotongan.Text = ""
    End Sub

    ''' <summary>
    ''' Loads every TBS_Jenis row into dsTBS_Jenis. On failure it shows the error and closes the
    ''' connection, leaving the previous contents in place.
    ''' </summary>
    Public Sub SELECT_Jenis()
        Try
            cmdTBS_Jenis = New SqlCommand
            cmdTBS_Jenis.Connection = CONN.Open
            cmdTBS_Jenis.CommandType = CommandType.Text
            cmdTBS_Jenis.CommandText = "Select * From TBS_Jenis"
            daTBS_Jenis = New SqlDataAdapter(cmdTBS_Jenis)
            ' The DataSet is cleared before Fill, so repeated loads from FIRST_Load do not add the
            ' same rows twice.
            dsTBS_Jenis.Clear()
            daTBS_Jenis.Fill(dsTBS_Jenis, "MDT_TBS_Jenis")
            CONN.Close()

            dtTBS_Jenis = dsTBS_Jenis.Tables("MDT_TBS_Jenis")
        Catch ex As Exception
            MsgBox("Error Getting TBS_Jenis" & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the typed account number. If a row exists, the form is filled and switched to
    ''' "Edit" with the caption "Update". Otherwise it switches to "New", optionally clears the
    ''' fields, and enables them for entry. Either way the account-number box is then locked and
    ''' cancel is enabled.
    ''' </summary>
    Public Sub CEK_Rekening()
        Dim cmdCEK As New SqlCommand
        With cmdCEK
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .CommandText = "SELECT * FROM TBS_Nasabah WHERE No_Rek=@No_Rek"
            Try
                Reader = cmdCEK.ExecuteReader
                If Reader.Read = True Then
                    ' Status is set before cboJenis is bound and before CEK_Jenis runs. This makes
                    ' CEK_Jenis exit early, so the stored rates are not overwritten by the type's
                    ' defaults.
                    Status = "Edit"
                    txtNo_ID.Text = (Reader.Item("No_ID"))
                    ' With comma grouping, "###,##0.##" shows 1234.5 as "1,234.5" and 12 as "12";
                    ' at most two decimals appear.
                    txtBunga.Text = Format(Reader.Item("Suku_Bunga"), "###,##0.##")
                    txtSaldo_Awal.Text = (Reader.Item("Saldo_Awal"))
                    txtKolektor.Text = (Reader.Item("Kolektor"))

                    ' "Data Lama" and "00" both count as old data. UPDATE_TBS_Nasabah writes "000"
                    ' for accounts that are not old, and that value does not match either marker,
                    ' so it reads back as unchecked.
                    If (Reader.Item("Jurnal_ID") = "Data Lama") Or (Reader.Item("Jurnal_ID") = "00") Then
                        Chk_Lama.Checked = True

                        ' Old-data accounts become read-only (Posted) once Data_Awal is "Locked".
                        ' In every other case Posted stays False, and the Editing flag decides
                        ' below whether fields open.
                        If My.Settings.Data_Awal = "Locked" Then
                            Posted = True
                        Else
                            Posted = False
                        End If
                    Else
                        Chk_Lama.Checked = False
                        Posted = False
                    End If

                    txtPotongan.Text = Format(Reader.Item("Potongan_Bulanan"), "###,##0")
                    txtSaldo_Min_Bunga.Text = Format(Reader.Item("Saldo_Min_Bunga"), "###,##0")
                    chkAktif.Checked = (Reader.Item("Aktif"))
                    chkAdm.Checked = (Reader.Item("Adm"))

                    ' The combo is bound to the loaded type table before its text is set, so the
                    ' stored type name can match an item in the list.
                    With cboJenis
                        .DataSource = dsTBS_Jenis.Tables("MDT_TBS_Jenis")
                        .DisplayMember = "Jenis"
                    End With
                    cboJenis.Text = (Reader.Item("Jenis"))

                    ' This call has no effect here, because Status is already "Edit".
                    CEK_Jenis()

                    txtPengendapan.Text = Format(Reader.Item("Pengendapan"), "###,##0")

                    ' The image column may be null or hold bytes that are not an image. Either
                    ' case lands in the catch and shows no picture.
                    Try
                        Dim BinaryFoto() As Byte = Reader.Item("TTD")
                        Dim BinaryStream As New System.IO.MemoryStream(BinaryFoto)
                        PicGambar.Image = System.Drawing.Image.FromStream(BinaryStream)
                    Catch ex As Exception
                        PicGambar.Image = Nothing
                    End Try

                    CEK_Nasabah()

                    btnSimpan.Text = "Update"

                    ' Posted accounts are always locked. Otherwise the Editing flag decides
                    ' whether the loaded record can be changed.
                    If Posted = False Then
                        If Editing = False Then
                            Disable_Content()
                        Else
                            Enable_Content()
                        End If
                    Else
                        Disable_Content()
                    End If
                Else
                    ' An unknown account number starts a new entry. Answering No keeps whatever is
                    ' already in the fields, so they can be reused for the new account.
                    Status = "New"
                    Msg = MsgBox("Kosongkan Data Isian?", MsgBoxStyle.YesNo)
                    If Msg = MsgBoxResult.Yes Then
                        CLEAR_Text()
                    End If

                    With cboJenis
                        .DataSource = dsTBS_Jenis.Tables("MDT_TBS_Jenis")
                        .DisplayMember = "Jenis"
                    End With
                    Posted = False
                    txtNo_ID.Select()
                    btnSimpan.Text = "Simpan"

                    Enable_Content()
                End If
            Catch ex As Exception
                MsgBox(GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                Me.Status = "New"
                CLEAR_Text()
                txtNo_ID.Select()
                btnSimpan.Text = "Simpan"
            End Try

            ' txtNo_Rek stays locked until FIRST_Load re-enables it after a save or cancel.
            txtNo_Rek.Enabled = False
            btnBatal.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Fills txtNama from TBLNasabah using the customer ID and moves focus to the interest field.
    ''' If the ID is not found, it warns the user and mentions F5 search. Database errors are
    ''' ignored silently.
    ''' </summary>
    Public Sub CEK_Nasabah()
        Dim cmdLIHAT As New SqlCommand

        With cmdLIHAT
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .CommandText = "Select Nama_Nasabah From TBLNasabah Where No_ID=@No_ID"
        End With

        Try
            Reader = cmdLIHAT.ExecuteReader
            If Reader.Read = True Then
                txtNama.Text = Reader.GetValue(0)
                txtBunga.Select()
            Else
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Fills txtNamaKolektor from TBS_Kolektor. On a miss it clears the name and warns. CEK_Textbox
    ''' later relies on that name being non-empty.
    ''' </summary>
    Public Sub CEK_Kolektor()
        Dim cmdLIHAT As New SqlCommand

        With cmdLIHAT
            .Connection = CONN.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .CommandText = "Select * From TBS_Kolektor Where ID_Kolektor=@Kolektor"
        End With

        Try
            Reader = cmdLIHAT.ExecuteReader
            If Reader.Read = True Then
                txtNamaKolektor.Text = Reader.Item("Nama")
            Else
                txtNamaKolektor.Text = ""
                MsgBox("Kolektor Tidak Ditemukan", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables save, print, cancel and delete only when every required field, including the
    ''' collector's name, has text. Otherwise it reports that the data is incomplete.
    ''' </summary>
    Public Sub CEK_Textbox()
        If txtNo_ID.Text <> "" And txtNama.Text <> "" And _
        txtBunga.Text <> "" And txtPajak.Text <> "" And txtPotongan.Text <> "" And txtSaldo_Awal.Text <> "" And _
        txtKolektor.Text <> "" And txtNamaKolektor.Text <> "" Then

            ' Reformats the balance with grouping; for example, 1500000 becomes "1,500,000". Text
            ' that is not numeric makes CDec throw, and nothing here catches the exception.
            txtSaldo_Awal.Text = Format(CDec(txtSaldo_Awal.Text), "###,##0")

            btnSimpan.Enabled = True
            btnPrint.Enabled = True
            btnBatal.Enabled = True
            btnHapus.Enabled = True

            btnSimpan.Focus()
        Else
            MsgBox("Data belum Lengkap.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Writes the opening row for a new account to TBS_Transaksi, using today's date, zero debit,
    ''' credit and balance, the fixed code 1002, and Jurnal_ID "00". Only btnSimpan_Click calls it,
    ''' for new accounts not flagged as old data.
    ''' </summary>
    Public Sub INS_Transaksi()
        Dim cmdINS As New SqlCommand

        With cmdINS
            .Connection = CONN.Open
            .Parameters.Clear()
            ' The transaction number reuses the account number, so there is one such opening row
            ' per account.
            .Parameters.AddWithValue("@No_Trx", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Kode_Trx", 1002)
            .Parameters.AddWithValue("@Debet", 0)
            .Parameters.AddWithValue("@Kredit", 0)
            .Parameters.AddWithValue("@Saldo", 0)
            .Parameters.AddWithValue("@Keterangan", "Saldo Awal")
            .Parameters.AddWithValue("@Jurnal_ID", "00")
            .Parameters.AddWithValue("@User_ID", User_ID)
            .CommandText = "INSERT INTO TBS_Transaksi " & _
                "(No_Trx,No_Rek,Tgl_Trx,Kode_Trx,Debet,Kredit,Saldo,Keterangan,Jurnal_ID,User_ID) " & _
                "VALUES(@No_Trx,@No_Rek,@Tgl_Trx,@Kode_Trx,@Debet,@Kredit,@Saldo,@Keterangan,@Jurnal_ID,@User_ID)"
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Builds one parameterised command from the form and runs it. It inserts when the caption is
    ''' "Simpan" and updates by No_Rek when the caption is "Update". The image column is included
    ''' only when a picture is present.
    ''' </summary>
    Public Sub UPDATE_TBS_Nasabah()

        Dim cmdSave As New SqlCommand

        With cmdSave
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@Suku_Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Saldo_Awal", Convert.ToDecimal(txtSaldo_Awal.Text))
            ' CheckState is passed as is, so Checked is sent as 1 and Unchecked as 0.
            .Parameters.AddWithValue("@Aktif", chkAktif.CheckState)
            .Parameters.AddWithValue("@Adm", chkAdm.CheckState)
            ' "000" marks a normal account and "Data Lama" marks an old-data account. CEK_Rekening
            ' checks these markers when the account is loaded again.
            If Chk_Lama.Checked = False Then
                .Parameters.AddWithValue("@Jurnal_ID", "000")
            Else
                .Parameters.AddWithValue("@Jurnal_ID", "Data Lama")
            End If
            .Parameters.AddWithValue("@Pajak_Bunga", Convert.ToDecimal(txtPajak.Text))
            .Parameters.AddWithValue("@Potongan_Bulanan", Convert.ToDecimal(txtPotongan.Text))
            .Parameters.AddWithValue("@Saldo_Min_Bunga", Convert.ToDecimal(txtSaldo_Min_Bunga.Text))
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .Parameters.AddWithValue("@Jenis", cboJenis.Text)
            .Parameters.AddWithValue("@Pengendapan", Convert.ToDecimal(txtPengendapan.Text))

            Dim bGambar As Boolean

            Try
                Dim ms As MemoryStream = New MemoryStream
                If PicGambar.Image IsNot Nothing Then
                    ' The picture is redrawn at 135x135 and encoded as PNG, so the stored size
                    ' does not depend on the original file.
                    Using newImage As Image = ResizeImage(PicGambar.Image, New Size(135, 135), False)
                        newImage.Save(ms, System.Drawing.Imaging.ImageFormat.Png) 'Save internal picturebox picture to memory stream object
                    End Using
                    Dim bytePicture As Byte() = ms.ToArray() 'Convert memory stream to array bytes
                    .Parameters.AddWithValue("@TTD", bytePicture)
                    bGambar = True
                Else
                    bGambar = False
                End If
            Catch ex As Exception
                MsgBox(GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try

            ' The caption set by FIRST_Load or CEK_Rekening is the only switch between insert and
            ' update. Any other caption leaves the command without SQL.
            If btnSimpan.Text = "Simpan" Then
                If bGambar = True Then
                    .CommandText = "INSERT INTO TBS_Nasabah VALUES(@No_Rek,@No_ID,@Suku_Bunga,@Saldo_Awal,@Aktif," & _
                        "@Jurnal_ID,@Pajak_Bunga,@Potongan_Bulanan,@Saldo_Min_Bunga,@Kolektor,@TTD,@Adm,@Jenis,@Pengendapan)"
                Else
                    .CommandText = "INSERT INTO TBS_Nasabah (No_Rek,No_ID,Suku_Bunga,Saldo_Awal,Aktif," & _
                        "Jurnal_ID,Pajak_Bunga,Potongan_Bulanan,Saldo_Min_Bunga,Kolektor,Adm,Jenis,Pengendapan) VALUES(@No_Rek,@No_ID,@Suku_Bunga,@Saldo_Awal,@Aktif," & _
                        "@Jurnal_ID,@Pajak_Bunga,@Potongan_Bulanan,@Saldo_Min_Bunga,@Kolektor,@Adm,@Jenis,@Pengendapan)"
                End If
            ElseIf btnSimpan.Text = "Update" Then

                ' Without a new image the TTD column is left out of the SET list, so an update
                ' keeps the picture already stored.
                If bGambar = True Then
                    .CommandText = "UPDATE TBS_Nasabah SET No_Rek=@No_Rek,No_ID=@No_ID,Suku_Bunga=@Suku_Bunga,Saldo_Awal=@Saldo_Awal,Aktif=@Aktif," & _
                        "Jurnal_ID=@Jurnal_ID,Pajak_Bunga=@Pajak_Bunga,Potongan_Bulanan=@Potongan_Bulanan,Saldo_Min_Bunga=@Saldo_Min_Bunga, Kolektor=@Kolektor, " & _
                        "TTD=@TTD,Adm=@Adm, Jenis=@Jenis, Pengendapan=@Pengendapan WHERE No_Rek=@No_Rek"
                Else
                    .CommandText = "UPDATE TBS_Nasabah SET No_Rek=@No_Rek,No_ID=@No_ID,Suku_Bunga=@Suku_Bunga,Saldo_Awal=@Saldo_Awal,Aktif=@Aktif," & _
                        "Jurnal_ID=@Jurnal_ID,Pajak_Bunga=@Pajak_Bunga,Potongan_Bulanan=@Potongan_Bulanan,Saldo_Min_Bunga=@Saldo_Min_Bunga, Kolektor=@Kolektor," & _
                        "Adm=@Adm, Jenis=@Jenis, Pengendapan=@Pengendapan WHERE No_Rek=@No_Rek"
                End If
            End If

        End With

        ' Conversion or SQL errors are not caught here. They go to btnSimpan_Click, which then
        ' skips the transaction row, the log and the reset.
        cmdSave.ExecuteNonQuery()
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Copies the selected type's defaults (interest, settling amount, minimum balance for
    ''' interest, monthly fee) into the form. This happens only for new accounts with a type chosen,
    ''' so edits keep their stored values.
    ''' </summary>
    Public Sub CEK_Jenis()
        ' This early exit is what protects loaded records when cboJenis changes during
        ' CEK_Rekening.
        If Status <> "New" Then
            Exit Sub
        End If

        If cboJenis.Text = "" Then
            Exit Sub
        End If

        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Jenis", cboJenis.Text)
            .CommandText = "SELECT * FROM TBS_Jenis WHERE Jenis=@Jenis"
        End With

        Reader = CMD.ExecuteReader
        If Reader.Read Then
            ' "###,##0.#0" always shows two decimals; for example, 12.5 becomes "12.50".
            txtBunga.Text = Format(Reader.Item("Suku_Bunga"), "###,##0.#0")
            txtPengendapan.Text = Format(Reader.Item("Pengendapan"), "###,##0")
            txtSaldo_Min_Bunga.Text = Format(Reader.Item("Saldo_Min_Bunga"), "###,##0")
            txtPotongan.Text = Format(Reader.Item("Administrasi"), "###,##0")
        End If
        Reader.Close()
    End Sub

    ''' <summary>
    ''' Sets every parameter of the loaded cryRpt receipt. Each block looks up one named field, adds
    ''' a single discrete value and applies it. The report must define every name used here, and
    ''' Bilangan must already hold the amount in words.
    ''' </summary>
    Public Sub GET_PARAMETER()
        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' Refreshes Naper, Alamat and Telpon from the System table before they are used as the
        ' first three parameters.
        Call GET_System()

        '### For "Naper" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Naper")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Naper
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Alamat" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Alamat")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Alamat
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Telpon" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Telpon")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Telpon
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "No_Rek" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Rek")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' The remaining values come straight from the form or from constants, so the receipt
        ' reflects the form as it is at print time.
        crParameterDiscreteValue.Value = txtNo_Rek.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Nama" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Nama")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtNama.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "No_Trx" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("No_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtJurnal_ID.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Tgl_Trx" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Tgl_Trx")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = Date.Today.Date
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Jenis_Bayar" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jenis_Bayar")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = "Saldo Awal Tabungan"
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Jumlah" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Jumlah")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        crParameterDiscreteValue.Value = txtSaldo_Awal.Text
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        '### For "Terbilang" Parameter ###
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Terbilang")
        crParameterValues = crParameterFieldLocation.CurrentValues
        crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Bilangan is filled by BuktiKasMasukToolStripMenuItem_Click before this method runs.
        crParameterDiscreteValue.Value = Bilangan
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub

    ''' <summary>
    ''' Reads the company name, address and phone from the System table into shared variables. If
    ''' there are several rows, the last one wins.
    ''' </summary>
    Public Sub GET_System()
        cmdSystem = New SqlCommand
        With cmdSystem
            .Connection = CONN.Open
            .CommandText = "SELECT (NamaPerusahaan),(Alamat),(Tlp),(Promo) FROM System"
        End With
        Try
            Reader = cmdSystem.ExecuteReader
            While Reader.Read
                Naper = (Reader.GetValue(0))
                Alamat = (Reader.GetValue(1))
                Telpon = (Reader.GetValue(2))
            End While
        Catch ex As Exception
            ' A failed read leaves "-" placeholders, so the report still gets values.
            Naper = "-"
            Alamat = "-"
            Telpon = "-"
            CONN.Close()
        End Try
        CONN.Close()
    End Sub
    ''' <summary>
    ''' Ticking old data opens the opening balance directly, whatever Data_Awal says. The Data_Awal
    ''' rules apply only in Enable_Content.
    ''' </summary>
    Private Sub Chk_Lama_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Lama.CheckedChanged
        If Chk_Lama.Checked = True Then
            txtSaldo_Awal.Enabled = True
        Else
            txtSaldo_Awal.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer list tagged with "TBS" as its Status_Form.
    ''' </summary>
    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        With Nasabah_List
            .Status_Form = "TBS"
            .MdiParent = MdiParent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the customer form in new mode, tagged "TBS", with its first option preselected.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With Nasabah
            .Status = "New"
            .Status_Form = "TBS"
            .MdiParent = MdiParent
            .rdo1.Checked = True
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter on an empty ID, or F5, opens the customer search. Enter with an ID looks up the name.
    ''' </summary>
    Private Sub txtNo_ID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_ID.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_ID.Text = "" Then
                btnCari.PerformClick()
            Else
                Call CEK_Nasabah()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The form starts with only the account number editable: FIRST_Load resets it, and
    ''' Disable_Content locks the details until a lookup.
    ''' </summary>
    Private Sub TBS_Nasabah_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        Call FIRST_Load()
        Call Disable_Content()
    End Sub

    ''' <summary>
    ''' Fills an empty interest field with the default from settings whenever it gets focus.
    ''' </summary>
    Private Sub txtBunga_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunga.GotFocus
        If txtBunga.Text = "" Then
            txtBunga.Text = My.Settings.TBS_Bunga
        End If
        txtBunga.Select()
    End Sub

    ''' <summary>
    ''' When Data_Awal is "Locked", Enter skips the opening balance and goes to the collector.
    ''' </summary>
    Private Sub txtBunga_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then
            If My.Settings.Data_Awal = "Locked" Then
                txtKolektor.Select()
            Else
                txtSaldo_Awal.Select()
            End If
        End If
    End Sub

    Private Sub txtSaldo_Awal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaldo_Awal.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKolektor.Select()
        End If
    End Sub

    ''' <summary>
    ''' Saves the account, adds the opening transaction when needed, logs the action and resets the
    ''' form. Any exception along the way is shown, and the form is left unchanged.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Try
            Call UPDATE_TBS_Nasabah()

            ' Only new, normal accounts get an opening row. Old-data accounts and edits do not.
            If Chk_Lama.Checked = False And Status = "New" Then
                Call INS_Transaksi()
            End If

            Call LOG(Status, "Nasabah Tabungan", txtNo_Rek.Text, txtSaldo_Awal.Text, "")

            ' Status is set to "New" before FIRST_Load, so a fresh account number is proposed for
            ' the next entry.
            Call CLEAR_Text()
            Status = "New"
            Call FIRST_Load()

            txtPajak.Text = 0
            txtPotongan.Text = 0

            MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Status is reset only after FIRST_Load, so FIRST_Load still sees the previous Status when it
    ''' decides whether to call GET_NUM.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        CLEAR_Text()
        Call FIRST_Load()
        Status = "New"
        Call Disable_Content()
    End Sub

    ''' <summary>
    ''' A left click opens the print menu at the pointer position.
    ''' </summary>
    Private Sub btnPrint_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseClick
        If e.Button = MouseButtons.Left Then
            ContextMenu.Show(btnPrint, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Prints the opening-balance receipt. Bilangan is built first, because GET_PARAMETER reads it,
    ''' then the report file is loaded, its parameters and login are set, and one copy is sent to
    ''' the printer.
    ''' </summary>
    Private Sub BuktiKasMasukToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuktiKasMasukToolStripMenuItem.Click
        ' The balance text is parsed to a decimal and CLng turns it into whole rupiah. For
        ' example, "1,500,000" gives Terbilang(1500000) followed by " Rupiah".
        Bilangan = Terbilang(CLng(Convert.ToDecimal(Convert.ToDecimal(txtSaldo_Awal.Text)))) & " Rupiah"

        Call GET_System()

        With cryRpt
            .Close()
            .Load(Application.StartupPath & "\Report\rptTBS_BKM.rpt")
        End With

        Call GET_PARAMETER()

        Call CrDBLogin()

        CR.ReportSource = cryRpt
        ' The report is printed directly, with no preview, after being attached to the viewer.
        cryRpt.PrintToPrinter(1, False, 1, 0)
    End Sub

    ''' <summary>
    ''' Selects the detail report type before showing the shared report form. The form is attached
    ''' to the MDI parent unless Mode is "Basic".
    ''' </summary>
    Private Sub DetailNasabahKartuDepositoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailNasabah.Click
        ReportType = "TBS Nasabah Detail"
        With Reports_General
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Enter fills an empty opening balance with 0 before moving to it, so a later conversion sees
    ''' a number.
    ''' </summary>
    Private Sub txtPotongan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPotongan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSaldo_Awal.Text = "" Then
                txtSaldo_Awal.Text = 0
            End If
            txtSaldo_Awal.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter replaces the monthly fee with the default from settings, overwriting anything typed
    ''' there.
    ''' </summary>
    Private Sub txtPajak_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPajak.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPotongan.Text = Format(CDec(My.Settings.TBS_Potongan), "###,##0")
            txtPotongan.Select()
        End If
    End Sub

    ''' <summary>
    ''' Opens the collector search, attached to the MDI parent unless Mode is "Basic", with focus in
    ''' its search box.
    ''' </summary>
    Private Sub btnCariKolektor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCariKolektor.Click
        With Find_Kolektor
            If Mode <> "Basic" Then
                .MdiParent = MDI_Parent
            End If
            .Show()
            .Focus()
            .txtCari.Select()
        End With
    End Sub

    ''' <summary>
    ''' The lookup must run before the completeness check, because CEK_Textbox needs
    ''' txtNamaKolektor, which CEK_Kolektor fills.
    ''' </summary>
    Private Sub txtKolektor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKolektor.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKolektor.Text = "" Then
                btnCariKolektor.PerformClick()
            Else
                CEK_Kolektor()
                CEK_Textbox()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty account number does nothing. Otherwise the account is looked up.
    ''' </summary>
    Private Sub txtNo_Rek_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNo_Rek.Text = "" Then

            Else
                Call CEK_Rekening()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Points the shared layout editor at the same receipt file that the print path loads.
    ''' </summary>
    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Sumber = Application.StartupPath & "\Report\rptTBS_BKM.rpt"
        Call Edit_layout()
    End Sub

    ''' <summary>
    ''' Loads the chosen file into the picture box, then replaces it with a 200x200 copy. Saving
    ''' scales it again to 135x135.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        OFDAmbil_Gambar.Filter = "Image File (*.jpg;*.jpeg;*.bmp;*.png)|*.jpg;*.jpeg;*.bmp;*.png"
        OFDAmbil_Gambar.RestoreDirectory = True
        If OFDAmbil_Gambar.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        If OFDAmbil_Gambar.FileName = "" Then
            Exit Sub
        End If

        PicGambar.SizeMode = PictureBoxSizeMode.StretchImage
        PicGambar.ImageLocation = OFDAmbil_Gambar.FileName
        PicGambar.Load()

        ' The loaded image is swapped for a resized copy, so what is saved does not depend on the
        ' file staying on disk.
        PicGambar.Image = ResizeImage(PicGambar.Image, New Size(200, 200), False)
    End Sub

    ''' <summary>
    ''' Asks for confirmation before clearing the picture. With no picture it exits at once.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If PicGambar.Image Is Nothing Then
            Exit Sub
        End If

        Msg = MsgBox("Hapus?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore)
        If Msg = vbYes Then
            PicGambar.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Changing the type pulls its defaults, subject to the "New" check inside CEK_Jenis.
    ''' </summary>
    Private Sub cboJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJenis.SelectedIndexChanged
        Call CEK_Jenis()
    End Sub

    ''' <summary>
    ''' Enter moves on only when a value is present: settling amount, then minimum balance for
    ''' interest, then interest.
    ''' </summary>
    Private Sub txtPengendapan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPengendapan.KeyDown
        If e.KeyCode = Keys.Enter And txtPengendapan.Text <> "" Then
            txtSaldo_Min_Bunga.Select()
        End If
    End Sub

    Private Sub txtSaldo_Min_Bunga_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaldo_Min_Bunga.KeyDown
        If e.KeyCode = Keys.Enter And txtSaldo_Min_Bunga.Text <> "" Then
            txtBunga.Select()
        End If
    End Sub
End Class
