' Prepares the loan installment payment form. For a new entry it reserves a transaction number by
' inserting a header row, then fills in the borrower details, the installment history grid and the
' lateness figures from SQL Server. Each method opens the shared CONN and closes it before
' returning, and results go back through form fields such as Max_Angsuran, LastAngsuran, Pinjaman
' and Anuitas. GET_NUM must run before INS_NUM, because INS_NUM inserts whatever GET_NUM wrote
' into txtNo_Trx. CEK_Nasabah fills txtJenis and txtRealisasi, which HITUNG_Tanggal reads, and
' FORMAT_DG styles the columns that SELECT_Piutang_B_Head and DG_Piutang_B_Head load and bind.
Imports System.Data.SqlClient

Partial Public Class PB_Angsuran
    Inherits System.Windows.Forms.Form

    Sub FIRST_LOAD()

        ' The new number is written to PIUTANG_B_Header at once, so the header row exists before
        ' the rest of the form is filled.
        If Status = "New" Then
            GET_NUM()
            INS_NUM()
            GET_NUM_JURNAL()
        End If

        lblPokok.Text = "Pokok"
        lblBunga.Text = "Bunga"
        lblDenda.Text = "Denda"

        With cboCaraBayar
            .Items.Add("Cash")
            .Items.Add("Auto Debet")
            .Text = "Cash"
        End With

        txtNo_Angsuran.Enabled = True
        txtNo_Rek.Select()

        ' Without EditBunga the user cannot change the interest, the penalty or the payment date,
        ' and they keep their computed values.
        If Not EditBunga Then
            txtBunga.Enabled = False
            txtDenda.Enabled = False
            dtTanggal.Enabled = False
        End If

        With cboAkun
            .DataSource = dtAkunKas
            .DisplayMember = "NamaAkun"
            .ValueMember = "KodeAkun"
            .SelectedValue = MDI_Parent.Kas
        End With


    End Sub

    Sub GET_NUM()
        ' Numbers are branch code, computer ID, yyMMdd and a four-digit sequence, and the LIKE
        ' prefix limits MAX to today's numbers for this branch and computer.
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM PIUTANG_B_Header WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd") & "%")
        Dim ID As Integer
        Dim Nol As String
        Dim i As Integer
        Dim UrutID As String

        Dim a As Object = CMD.ExecuteScalar
        ' With no matching rows MAX returns NULL, so the sequence starts at 1.
        If a Is DBNull.Value Then
            ID = 1 : UrutID = 1
        Else
            ' Drops the first eight characters, converts the rest to an integer and adds one, so a
            ' remainder reading 0007 gives ID 8.
            ID = a.Remove(0, 8)
            ID = ID + 1
            UrutID = ID.ToString
        End If

        ' Left-pads the sequence to four digits, so ID 8 gives 0008 and ID 123 gives 0123; with
        ' five or more digits Nol stays Nothing and adds no characters.
        i = UrutID.Length
        Select Case i
            Case 1 : Nol = "000"
            Case 2 : Nol = "00"
            Case 3 : Nol = "0"
            Case 4 : Nol = ""
        End Select

        UrutID = (My.Settings.KodeCabang & "") &
            My.Settings.IDKomputer & Format(DateTime.Today, "yyMMdd") & Nol & ID.ToString

        txtNo_Trx.Text = UrutID
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Inserts a header row that holds only No_Trx; on failure the error is shown with the method
    ''' name, and the connection is closed on both paths.
    ''' </summary>
    Sub INS_NUM()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into PIUTANG_B_Header (No_Trx) VALUES(@No_Trx)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            Try
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    Sub GET_NO_Angsuran()

        ' Gives the next installment number for the account, which is the highest stored
        ' No_Angsuran plus one, or 1 when none exists; Remove(0, 0) leaves the text whole before
        ' it is converted.
        Dim CMD As New SqlCommand("SELECT MAX([No_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim ID As Integer
        Dim MaxID As String
        Dim a As Object = CMD.ExecuteScalar
        If a Is DBNull.Value Then
            ID = 1
        Else
            MaxID = a
            ID = MaxID.Remove(0, 0)
            ID = ID + 1
        End If

        Max_Angsuran = ID
        ' Nomor_Angsuran is the last installment covered when Jumlah_Angsuran installments are
        ' paid together; a stored maximum of 4 with Jumlah_Angsuran 3 gives Max_Angsuran 5 and
        ' Nomor_Angsuran 7.
        Nomor_Angsuran = ID + (Jumlah_Angsuran - 1)
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Uses the same query as GET_NO_Angsuran but keeps the highest stored number itself, which is
    ''' 0 when the account has no rows.
    ''' </summary>
    Sub GET_Last_Angsuran()
        Dim CMD As New SqlCommand("SELECT MAX([No_Angsuran]) AS MaxID FROM PIUTANG_B_Header WHERE No_Rek=@No_Rek", CONN.Open)
        CMD.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Dim ID As Integer
        Dim MaxID As String
        Dim a As Object = CMD.ExecuteScalar
        If a Is DBNull.Value Then
            ID = 1
        Else
            MaxID = a
            ID = MaxID.Remove(0, 0)
            ID = ID + 1
        End If

        LastAngsuran = ID - 1
        CONN.Close()
    End Sub

    Sub CEK_Nasabah()

        ' Runs first and closes CONN itself, before the reader below opens on it again.
        GET_Last_Angsuran()

        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select * From PIUTANG_B_Nasabah_Q WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = cmd.ExecuteReader
            If Reader.Read Then

                Dim SisaKredit As Double = Reader.Item("Sisa")
                ' A remaining balance of zero or less means the loan is paid off; answering No
                ' closes the reader and the connection and leaves every field unchanged.
                If SisaKredit <= 0 Then
                    Msg = MsgBox("Kredit ini sudah lunas. Lanjutkan?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If Msg = vbNo Then
                        Reader.Close()
                        CONN.Close()
                        Exit Sub
                    End If
                End If

                txtNo_Rek2.Text = txtNo_Rek.Text
                txtNama.Text = Reader.Item("Nama_Nasabah")
                txtAlamat.Text = Reader.Item("Alamat")
                txtSuku_Bunga.Text = Reader.Item("Bunga")
                Suku_Bunga = txtSuku_Bunga.Text
                txtJenis.Text = Reader.Item("Jenis")
                txtRealisasi.Text = Reader.Item("Realisasi")
                Realisasi = Reader.Item("Realisasi")
                txtJW.Text = Reader.Item("JW")
                txtJT.Text = Reader.Item("JT")
                txtPinjaman.Text = Format(CDec(Reader.Item("Pinjaman")), "###,##0")
                Pinjaman = txtPinjaman.Text
                txtAngsuran.Text = Format(CDec(Reader.Item("Angsuran")), "###,##0")
                Anuitas = txtAngsuran.Text
                txtSisa.Text = Format(CDec(Reader.Item("Sisa")), "###,##0")
                txtTBS_Rek.Text = Reader.Item("TBS_Rek")
                txtPhone.Text = Reader.Item("Telephone")

                Try
                    ' The principal share is Pinjaman divided by JW, and interest is taken on the
                    ' original loan for Menetap loans and on the remaining balance otherwise;
                    ' Pinjaman 12,000,000, JW 12 and Bunga 2 give 1,000,000 principal and 240,000
                    ' flat interest. If a value is DBNull or the result cannot become a Decimal,
                    ' both fields keep their earlier text.
                    txtAngsuran1.Text = Format(CDec(Reader.Item("Pinjaman") / Reader.Item("JW")), "###,##0")
                    If txtJenis.Text.Contains("Menetap") Then
                        txtBunga1.Text = Format(CDec(Reader.Item("Pinjaman") * (Reader.Item("Bunga") / 100)), "###,##0")
                    Else
                        txtBunga1.Text = Format(CDec(Reader.Item("Sisa") * (Reader.Item("Bunga") / 100)), "###,##0")
                    End If
                Catch ex As Exception

                End Try


                If txtJenis.Text.Contains("Mingguan") Then
                    lblSukuBunga.Text = "%"
                Else
                    lblSukuBunga.Text = "% Per Bulan"
                End If

                Try
                    ' A missing or null TelegramID column falls back to an empty string.
                    TelegramID = Reader.Item("TelegramID")
                Catch ex As Exception
                    TelegramID = ""
                End Try

                ' Daily loans disable manual entry of the installment number, while other loans
                ' enable it and focus it; lblJW shows the unit of the term.
                If txtJenis.Text.Contains("Harian") Then
                    txtNo_Angsuran.Enabled = False
                    lblJW.Text = "Hari"
                ElseIf txtJenis.Text.Contains("Mingguan") Then
                    txtNo_Angsuran.Enabled = True
                    txtNo_Angsuran.Select()
                    lblJW.Text = "Minggu"
                Else
                    txtNo_Angsuran.Enabled = True
                    txtNo_Angsuran.Select()
                    lblJW.Text = "Bulan"
                End If

                Dim DueDate As Date
                ' The due date text is converted to a Date, and a date on or before today only
                ' raises a warning.
                DueDate = txtJT.Text
                If DueDate <= DateTime.Today.Date Then
                    MsgBox("Kredit Sudah Jatuh Tempo. Perhitungan Denda berubah", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Nasabah Tidak Ditemukan. Masukkan kembali No. Nasabah atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
                ' An unknown account number triggers the cancel button's handler.
                btnBatal.PerformClick()
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()

    End Sub

    ''' <summary>
    ''' Loads every header row for the account, highest installment number first, into the
    ''' MDT_Piutang_B_Head table; Clear runs first so rows from a previous account do not remain.
    ''' </summary>
    Sub SELECT_Piutang_B_Head()
        cmdPiutang_B_Head = New SqlCommand
        With cmdPiutang_B_Head
            .Connection = CONN.Open
            .CommandType = CommandType.Text
            .CommandText = "Select * From PIUTANG_B_Header WHERE No_Rek=@No_Rek Order By No_Angsuran DESC"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            daPiutang_B_Head = New SqlDataAdapter(cmdPiutang_B_Head)
            dsPiutang_B_Head.Clear()
            daPiutang_B_Head.Fill(dsPiutang_B_Head, "MDT_Piutang_B_Head")
            dtPiutang_B_Head = dsPiutang_B_Head.Tables("MDT_Piutang_B_Head")
            CONN.Close()
        Catch ex As Exception
            MsgBox("Program Error" & vbNewLine & Err.Description)
            CONN.Close()
        End Try
    End Sub

    Sub DG_Piutang_B_Head()
        With DG
            ' Binding through DefaultViewManager with DataMember shows the MDT_Piutang_B_Head
            ' table from the shared dataset.
            .DataSource = dsPiutang_B_Head.DefaultViewManager
            .DataMember = "MDT_Piutang_B_Head"
        End With
    End Sub

    ''' <summary>
    ''' Column positions follow the column order of SELECT * on PIUTANG_B_Header, so the grid must
    ''' already be bound; Editing decides whether a cell enters edit mode on focus.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            If Editing Then
                .EditMode = DataGridViewEditMode.EditOnEnter
            Else
                .EditMode = DataGridViewEditMode.EditProgrammatically
            End If

            .Columns(0).Visible = False
            .Columns(1).Visible = False
            With .Columns(2)
                .ReadOnly = True
                .HeaderText = "No.Ags"
                .Width = 50
            End With
            With .Columns(3)
                .Width = 70
                .ReadOnly = True
            End With
            With .Columns(4)
                .Width = 80
                .ReadOnly = True
            End With
            With .Columns(5)
                ' Columns 5 to 8 are amounts, right-aligned with thousands separators and no
                ' decimals.
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(6)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(7)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With
            With .Columns(8)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0"
            End With

            .Columns("Jurnal_ID").ReadOnly = True
            .Columns("Keterangan").ReadOnly = True
            .Columns("User_ID").ReadOnly = True
            .Columns("TBS_ID").ReadOnly = True
            .Columns("Kas_ID").ReadOnly = True
        End With
    End Sub

    ''' <summary>
    ''' The scheduled date is the realisation date plus No_Angsuran days, weeks or months, the grace
    ''' date adds Toleransi days, and lateness counts days from the grace date to the payment date.
    ''' For a monthly installment 3 with Toleransi 5, paid eight days after the scheduled date, the
    ''' result is 3 days late.
    ''' </summary>
    Sub HITUNG_Tanggal()
        Toleransi = My.Settings.Toleransi
        No_Angsuran = txtNo_Angsuran.Text
        If txtJenis.Text.Contains("Harian") Then
            Tanggal_Angsuran = DateAdd(DateInterval.Day, No_Angsuran, txtRealisasi.Value.Date)
        ElseIf txtJenis.Text.Contains("Mingguan") Then
            ' "ww" is the week interval, so each installment adds seven days.
            Tanggal_Angsuran = DateAdd("ww", No_Angsuran, txtRealisasi.Value.Date)
        Else
            Tanggal_Angsuran = DateAdd(DateInterval.Month, No_Angsuran, txtRealisasi.Value.Date)
        End If

        Tanggal_Toleransi = DateAdd(DateInterval.Day, Toleransi, Tanggal_Angsuran)
        Keterlambatan = DateDiff(DateInterval.Day, Tanggal_Toleransi, dtTanggal.Value.Date)
        ' A payment made on or before the grace date counts as zero days late, not a negative
        ' number.
        If Keterlambatan < 0 Then Keterlambatan = 0
        txtTgl_Angsuran.Text = Tanggal_Angsuran
        txtTgl_Angsuran2.Text = Tanggal_Toleransi
        txtKeterlambatan.Text = Keterlambatan
    End Sub

End Class
