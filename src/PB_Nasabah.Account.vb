''' <summary>
''' The members of the loan-account form that its other parts call: loading an account by number,
''' saving it, the fee and schedule sums, and the combo lists. INS_NUM reserves the row of a new
''' number in CEK_Rekening; UPDATE_Piutang fills it in on Save.
''' </summary>
Partial Public Class PB_Nasabah
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the loan in txtNo_Rek. A stored loan switches the form to Edit; an unknown number
    ''' becomes a new loan whose row is reserved at once. The number is then locked until Batal or
    ''' Baru.
    ''' </summary>
    Sub CEK_Rekening()
        ' Looks up the loan by the number typed in txtNo_Rek. What follows depends on whether a
        ' row exists and whether its No_ID is filled.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM PIUTANG_B_Nasabah WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            ' A row whose No_ID is null counts as not found. That is the state of a number that
            ' was reserved but never saved.
            If Reader.Read AndAlso Not IsDBNull(Reader.Item("No_ID")) Then
                txtNo_ID.Text = Reader.Item("No_ID")
                ' Appending "" turns a DBNull column into an empty string, so a missing value
                ' clears the control instead of throwing.
                cboJenis.SelectedValue = Reader.Item("Jenis") & ""
                txtBunga.Text = Reader.Item("Bunga")
                txtRealisasi.Value = Reader.Item("Realisasi")
                txtJW.Text = Reader.Item("JW")
                ' JT is kept in its field as well as in the box, because UPDATE_Piutang binds the
                ' field and not the text.
                JT = Reader.Item("JT")
                txtJT.Text = JT
                ' Amounts are shown with group separators, e.g. 1250000 as 1,250,000.
                ' UPDATE_Piutang parses them back with Convert.ToDecimal.
                txtPinjaman.Text = Format(CDec(Reader.Item("Pinjaman")), "###,##0")
                txtAngsuran.Text = Format(CDec(Reader.Item("Angsuran")), "###,##0")
                txtAdmIDR.Text = Format(CDec(Reader.Item("Adm")), "###,##0")
                txtMaterai.Text = Format(CDec(Reader.Item("Materai")), "###,##0")
                txtTab_WajibIDR.Text = Format(CDec(Reader.Item("Tab_Wajib")), "###,##0")
                txtNotaris.Text = Format(CDec(Reader.Item("Notaris")), "###,##0")
                txtAsuransi.Text = Format(CDec(Reader.Item("Asuransi")), "###,##0")
                ' The percentages are worked back from the stored amounts, as the IDR boxes do.
                If CDec(Reader.Item("Pinjaman")) <> 0 Then
                    ' For example, Adm 25,000 on a loan of 1,250,000 gives 25,000 / 1,250,000 ×
                    ' 100 = 2.
                    txtAdm.Text = Format(CDec(Reader.Item("Adm")) / CDec(Reader.Item("Pinjaman")) * 100, "###,##0.#0")
                    txtTab_Wajib.Text = Format(CDec(Reader.Item("Tab_Wajib")) / CDec(Reader.Item("Pinjaman")) * 100, "###,##0.#0")
                End If
                txtJaminan.Text = Reader.Item("Jaminan") & ""
                txtPK.Text = Reader.Item("No_PK") & ""
                cboSektor.Text = Reader.Item("Sektor") & ""
                cboAlokasi.Text = Reader.Item("Alokasi") & ""
                cboKelompok.Text = Reader.Item("Kelompok") & ""
                txtKolektor.Text = Reader.Item("Kolektor") & ""
                txtTBS_Rek.Text = Reader.Item("TBS_Rek") & ""
                txtJurnal_ID.Text = Reader.Item("Jurnal_ID") & ""
                ' The cash account is matched by its code (KodeAkun), not by the name shown.
                cboAkun.SelectedValue = Reader.Item("Kas_ID") & ""
                Status = "Edit"
                btnSimpan.Text = "Update"
                ' Editing decides whether an existing loan may be changed. Without it the form
                ' stays read-only apart from the number, which is still locked.
                If Editing = True Then
                    Enable_Content()
                Else
                    Disable_Content()
                    MsgBox("Anda Tidak Mempunyai Akses Merubah Data.", MsgBoxStyle.Exclamation)
                End If
            Else
                ' A number reserved earlier but never saved is taken over as a new loan.
                Dim Reserved As Boolean = Reader.HasRows
                ' CONN is closed here, before the entry fields are cleared and the row is
                ' reserved, and again after the Try.
                CONN.Close()
                Status = "New"
                btnSimpan.Text = "Simpan"
                CLEAR_Text()
                ' A new row is reserved only when no row has this number. A half-saved row is
                ' reused, so the number is never inserted twice.
                If Not Reserved Then INS_NUM()
                Enable_Content()
                txtNo_ID.Select()
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        ' The number box is locked on every path, even after an error. Batal unlocks it again.
        txtNo_Rek.Enabled = False
    End Sub

    ''' <summary>Writes the loan on screen into its row; a new loan is journaled unless it is old data.</summary>
    Sub UPDATE_Piutang()
        ' Only a new loan gets its journal marker. An edit keeps the Jurnal_ID that CEK_Rekening
        ' loaded.
        If Status = "New" Then
            If Chk_Lama.Checked Then txtJurnal_ID.Text = "Data Lama" Else txtJurnal_ID.Text = "Auto"
        End If
        ' The due date is recomputed from the current term, so a term changed without pressing
        ' Enter is still saved consistently.
        HITUNG_JT()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
            .Parameters.AddWithValue("@Jenis", cboJenis.SelectedValue & "")
            ' Formatted text such as "1,250,000" parses, but an empty or non-numeric box throws.
            ' With no Try here, the exception reaches btnSimpan_Click's handler.
            .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Realisasi", txtRealisasi.Value.Date)
            .Parameters.AddWithValue("@JW", CInt(txtJW.Text))
            .Parameters.AddWithValue("@JT", JT)
            .Parameters.AddWithValue("@Pinjaman", Convert.ToDecimal(txtPinjaman.Text))
            .Parameters.AddWithValue("@Angsuran", Convert.ToDecimal(txtAngsuran.Text))
            .Parameters.AddWithValue("@Adm", Convert.ToDecimal(txtAdmIDR.Text))
            .Parameters.AddWithValue("@Materai", Convert.ToDecimal(txtMaterai.Text))
            .Parameters.AddWithValue("@Tab_Wajib", Convert.ToDecimal(txtTab_WajibIDR.Text))
            .Parameters.AddWithValue("@Notaris", Convert.ToDecimal(txtNotaris.Text))
            .Parameters.AddWithValue("@Asuransi", Convert.ToDecimal(txtAsuransi.Text))
            .Parameters.AddWithValue("@Jaminan", txtJaminan.Text)
            .Parameters.AddWithValue("@No_PK", txtPK.Text)
            .Parameters.AddWithValue("@Sektor", cboSektor.Text)
            .Parameters.AddWithValue("@Alokasi", cboAlokasi.Text)
            .Parameters.AddWithValue("@Kelompok", cboKelompok.Text)
            .Parameters.AddWithValue("@Kolektor", txtKolektor.Text)
            .Parameters.AddWithValue("@TBS_Rek", txtTBS_Rek.Text)
            .Parameters.AddWithValue("@Data_Lama", Chk_Lama.Checked)
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            .Parameters.AddWithValue("@Kas_ID", cboAkun.SelectedValue & "")
            .Parameters.AddWithValue("@User_ID", User_ID & "")
            ' This is only an UPDATE, so it depends on the row reserved for the number. If no row
            ' has the number, nothing is written and no error is raised.
            .CommandText = "UPDATE PIUTANG_B_Nasabah SET No_ID=@No_ID,Jenis=@Jenis,Bunga=@Bunga,Realisasi=@Realisasi,JW=@JW,JT=@JT,Pinjaman=@Pinjaman,Angsuran=@Angsuran,Adm=@Adm,Materai=@Materai,Tab_Wajib=@Tab_Wajib,Notaris=@Notaris,Asuransi=@Asuransi,Jaminan=@Jaminan,No_PK=@No_PK,Sektor=@Sektor,Alokasi=@Alokasi,Kelompok=@Kelompok,Kolektor=@Kolektor,TBS_Rek=@TBS_Rek,Data_Lama=@Data_Lama,Jurnal_ID=@Jurnal_ID,Kas_ID=@Kas_ID,User_ID=@User_ID WHERE No_Rek=@No_Rek"
            .ExecuteNonQuery()
        End With
        CONN.Close()
    End Sub

    Sub DELETE_Nasabah()
        ' Removes the loan row by number. Callers use it to drop a new, unsaved number.
        Dim cmd As New SqlCommand("DELETE FROM PIUTANG_B_Nasabah WHERE No_Rek=@No_Rek", CONN.Open)
        cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Try
            ' Errors are shown rather than raised, so the caller carries on after a failed delete.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>The schedule rows are only kept while this loan's illustration is printed.</summary>
    Sub DELETE_Ilustrasi()
        Dim cmd As New SqlCommand("DELETE FROM PIUTANG_B_Ilustrasi WHERE No_Rek=@No_Rek", CONN.Open)
        cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    ''' <summary>
    ''' Writes one row per instalment: principal is the loan over the term; interest is on the loan
    ''' for a "Menetap" type and on the balance otherwise ("Anuitas" pays a fixed instalment).
    ''' Daily loans take a thirtieth of the monthly rate per day. Example: 1,200,000 over 12 at 2%
    ''' Menetap gives 100,000 principal and 24,000 interest in every row.
    ''' </summary>
    Sub INSERT_Ilustrasi()
        ' The type is read from the displayed text. "Anuitas" must match exactly, while the other
        ' types are matched by substring.
        Dim Jenis As String = cboJenis.Text
        Dim Pinjaman As Double = txtPinjaman.Text
        Dim JW As Integer = txtJW.Text
        ' For example, a rate of 3 becomes 0.03 per period, and a "Harian" loan then uses 0.001
        ' per day.
        Dim i As Double = txtBunga.Text / 100
        If Jenis.Contains("Harian") Then i = i / 30
        Dim Sisa As Double = Pinjaman
        Dim Tanggal As Date
        Dim Pokok, Bunga, Anuitas As Double
        ' This is the level-payment formula. For 1,200,000 over 12 at 2% it gives 24,000 / (1 −
        ' 1.02^−12) ≈ 113,471.6. A zero rate falls back to an equal split of the loan.
        If i > 0 Then Anuitas = Pinjaman * i / (1 - (1 + i) ^ -JW) Else Anuitas = Pinjaman / JW
        ' One command is reused for every row; its parameters are cleared and rebound for each
        ' instalment.
        Dim cmd As New SqlCommand("INSERT INTO PIUTANG_B_Ilustrasi (No_Rek,Angsuran_Ke,Tanggal,Pokok,Bunga,Angsuran,Sisa) VALUES(@No_Rek,@Ke,@Tanggal,@Pokok,@Bunga,@Angsuran,@Sisa)", CONN.Open)
        For Ke As Integer = 1 To JW
            If Jenis.Contains("Harian") Then
                ' The first due date is one period after realisation, and row Ke falls Ke periods
                ' after it.
                Tanggal = DateAdd(DateInterval.Day, Ke, txtRealisasi.Value.Date)
            ElseIf Jenis.Contains("Mingguan") Then
                Tanggal = DateAdd("ww", Ke, txtRealisasi.Value.Date)
            Else
                ' Adding months clamps to the month's end, e.g. 31 January plus one month gives
                ' the last day of February.
                Tanggal = DateAdd(DateInterval.Month, Ke, txtRealisasi.Value.Date)
            End If
            If Jenis = "Anuitas" Then
                ' Interest is rounded to a whole amount, and principal is the rounded instalment
                ' less that interest. The first row of the example is 24,000 interest and 89,472
                ' principal.
                Bunga = Math.Round(Sisa * i)
                Pokok = Math.Round(Anuitas) - Bunga
            ElseIf Jenis.Contains("Menetap") Then
                ' Interest is rounded up to a multiple of Pembulatan; with a step of 100, 24,050
                ' becomes 24,100.
                Bunga = Math.Ceiling(Pinjaman * i / My.Settings.Pembulatan) * My.Settings.Pembulatan
                Pokok = Pinjaman / JW
            Else
                ' Interest on the falling balance, so each row's interest shrinks as Sisa drops.
                Bunga = Math.Ceiling(Sisa * i / My.Settings.Pembulatan) * My.Settings.Pembulatan
                Pokok = Pinjaman / JW
            End If
            ' The last row takes what is left, so the balance ends at 0.
            If Ke = JW Then Pokok = Sisa
            Sisa = Sisa - Pokok
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            cmd.Parameters.AddWithValue("@Ke", Ke)
            cmd.Parameters.AddWithValue("@Tanggal", Tanggal)
            cmd.Parameters.AddWithValue("@Pokok", CDec(Pokok))
            cmd.Parameters.AddWithValue("@Bunga", CDec(Bunga))
            ' The stored instalment is always principal plus interest for that row, including the
            ' adjusted last row.
            cmd.Parameters.AddWithValue("@Angsuran", CDec(Pokok + Bunga))
            cmd.Parameters.AddWithValue("@Sisa", CDec(Sisa))
            cmd.ExecuteNonQuery()
        Next
        CONN.Close()
    End Sub

    ''' <summary>
    ''' The compulsory savings taken from the loan, rounded up like the administration fee: 2% of
    ''' 1,250,000 is 25,000.
    ''' </summary>
    Sub HITUNG_Tab_Wajib()
        ' This overwrites the shared Pinjaman field with the box's value.
        Pinjaman = txtPinjaman.Text
        Dim persen As Double = txtTab_Wajib.Text
        ' The amount is rounded up to the Pembulatan step: with a step of 1,000, 2% of 1,230,000
        ' is 24,600 and becomes 25,000.
        Tabungan_Wajib = Math.Ceiling((Pinjaman * (persen / 100)) / My.Settings.Pembulatan) * My.Settings.Pembulatan
    End Sub

    Sub SELECT_Sektor()
        Dim dt As New DataTable
        ' There is no ORDER BY here, so the order is whatever the query returns, unlike the edit
        ' grid of PB_Daftar.
        DTCreate("SELECT * FROM Piutang_B_Sektor", dt)
        With cboSektor
            .DataSource = dt
            ' Display and value are the same column, which is why CEK_Rekening can select the
            ' entry by setting Text.
            .DisplayMember = "Sektor"
            .ValueMember = "Sektor"
        End With
    End Sub

    Sub SELECT_Alokasi()
        Dim dt As New DataTable
        DTCreate("SELECT * FROM Piutang_B_Alokasi", dt)
        With cboAlokasi
            .DataSource = dt
            .DisplayMember = "Alokasi"
            .ValueMember = "Alokasi"
        End With
    End Sub

    Sub SELECT_Kelompok()
        Dim dt As New DataTable
        DTCreate("SELECT * FROM Piutang_B_Kelompok", dt)
        With cboKelompok
            .DataSource = dt
            .DisplayMember = "Kelompok"
            .ValueMember = "Kelompok"
        End With
    End Sub

    ''' <summary>
    ''' Resets the entry fields for a new loan. The account number, journal ID and combo boxes are
    ''' left as they are.
    ''' </summary>
    Sub CLEAR_Text()
        txtNo_ID.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        txtBunga.Text = ""
        txtRealisasi.Value = Date.Today.Date
        txtJW.Text = ""
        txtJT.Text = ""
        txtPinjaman.Text = 0
        txtAngsuran.Text = 0
        ' The administration percentage restarts from the value stored after the last successful
        ' save.
        txtAdm.Text = My.Settings.PB_Last_Adm
        txtAdmIDR.Text = 0
        txtMaterai.Text = 0
        txtNotaris.Text = 0
        txtAsuransi.Text = 0
        txtTab_Wajib.Text = 0
        txtTab_WajibIDR.Text = 0
        txtJaminan.Text = ""
        txtPK.Text = ""
        txtKolektor.Text = ""
        txtNamaKolektor.Text = ""
        txtTBS_Rek.Text = ""
    End Sub

    Sub Disable_Content()
        SET_Content(False)
    End Sub

    Sub Enable_Content()
        SET_Content(True)
    End Sub

    Private Sub SET_Content(ByVal Aktif As Boolean)
        ' One list drives both locking and unlocking, so a new entry control must be added here to
        ' follow the form's lock. txtNo_Rek is not in it and is handled separately.
        For Each c As Control In New Control() {txtNo_ID, btnCari, btnNew, cboJenis, txtBunga, txtRealisasi, txtJW, txtPinjaman, txtAdm, txtAdmIDR, txtMaterai, txtNotaris, txtAsuransi, txtTab_Wajib, txtTab_WajibIDR, txtJaminan, txtPK, cboSektor, cboAlokasi, cboKelompok, txtKolektor, btnCariKolektor, btnCariTBS, btnCariAdm, cboAkun, btnSimpan}
            c.Enabled = Aktif
        Next
    End Sub
End Class
