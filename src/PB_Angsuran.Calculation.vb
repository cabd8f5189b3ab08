' Works out and saves one installment payment entered on this form. HITUNG_Bunga_Denda (monthly)
' and Hitung_Bunga_Harian (daily) both first load any unpaid Piutang_B_Kurang amount for the
' account into TunggakanLalu. They then fill the Bunga, Denda, Pokok and minimum text boxes from
' shared form fields and My.Settings. HITUNG_Pokok reads those boxes back, splits the entered
' txtJumlah into Pokok and locks the entry controls. UPDATE_Piutang_B_Head,
' INSERT_Piutang_B_Kurang and UPDATE_Piutang_B_Kurang then persist the header, the new shortfall
' held in Tunggakan, and the settling of older shortfalls. Bunga and Denda are rounded up to
' multiples of My.Settings.Pembulatan; the Anuitas Pokok is rounded down.
Partial Public Class PB_Angsuran
    Inherits System.Windows.Forms.Form

    Sub HITUNG_Bunga_Denda()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = CONN.Open
            ' Only the first unpaid row is read, and its Jumlah becomes TunggakanLalu. On a query
            ' error TunggakanLalu is reset to 0, so a value left by an earlier account is not
            ' carried over.
            .CommandText = "SELECT * FROM Piutang_B_Kurang WHERE No_Rek=@No_Rek AND Lunas=0"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = Cmd.ExecuteReader
            If Reader.Read = True Then
                TunggakanLalu = Reader.Item("Jumlah")
                MsgBox("Terdapat Tunggakan Bunga Pada Pembayaran Sebelumnya Sejumlah " & Format(CDec(TunggakanLalu), "###,##0") & " Yang Akan Dimasukkan Ke Dalam Bunga Bulan Ini", MsgBoxStyle.Exclamation)
            Else
                TunggakanLalu = 0
            End If
        Catch ex As Exception
            TunggakanLalu = 0
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        ' Sisa and Angsuran are converted implicitly from the text boxes outside the Try, so
        ' non-numeric text raises an exception here.
        Sisa = txtSisa.Text
        Angsuran = txtAngsuran.Text

        If Status = "New" Then 'Kondisi New hanya terkait hitung Bunga - Denda Saja
            If Status_Bunga_Denda = True Then
                If txtJenis.Text.Contains("Menetap") = True Then
                    ' Types containing "Menetap" charge on Pinjaman, the others on Sisa. Rounding
                    ' example: Suku_Bunga 2, Pinjaman 5,025,000, Jumlah_Angsuran 1, Pembulatan
                    ' 1,000 gives 100,500 / 1,000 = 100.5, Ceiling 101, so Bunga is 101,000.
                    Bunga = Math.Ceiling(Suku_Bunga / 100 * Pinjaman * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    Count_Bunga = "Bunga " & Jumlah_Angsuran & " Bulan"
                Else
                    Bunga = Math.Ceiling(Suku_Bunga / 100 * Sisa * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    Count_Bunga = "Bunga " & Jumlah_Angsuran & " Bulan"
                End If
                lblBunga.Text = Count_Bunga

                Denda = 0
                ' The four branches cover every sign of Keterlambatan against one or several
                ' installments. When late, Denda runs over all Jumlah_Angsuran months, or once for
                ' a single installment. When not late, it runs over Jumlah_Angsuran - 1 months,
                ' and a single installment gets none. Example: Persen_Denda 1, Angsuran 500,000,
                ' Jumlah_Angsuran 3, Keterlambatan 0 gives 1% of 500,000 × 2 = 10,000, shown as
                ' "Denda 2 Bulan". The "Bunga" base uses the Bunga just computed, which already
                ' covers all installments.
                If Keterlambatan > 0 And Jumlah_Angsuran > 1 Then
                    ' If PB_Perhitungan_Denda matches none of the four bases, Denda stays 0
                    ' in this block.
                    If My.Settings.PB_Perhitungan_Denda = "Angsuran" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Angsuran * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Bunga" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Bunga * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Pinjaman" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Pinjaman * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Sisa" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Sisa * Jumlah_Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    End If
                    Count_Denda = "Denda " & Jumlah_Angsuran & " Bulan"
                ElseIf Keterlambatan > 0 And Jumlah_Angsuran <= 1 Then
                    If My.Settings.PB_Perhitungan_Denda = "Angsuran" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Angsuran / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Bunga" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Bunga / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Pinjaman" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Pinjaman / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Sisa" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Sisa / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    End If
                    Count_Denda = "Denda 1 Kali"
                ElseIf Keterlambatan <= 0 And Jumlah_Angsuran > 1 Then
                    If My.Settings.PB_Perhitungan_Denda = "Angsuran" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Angsuran * (Jumlah_Angsuran - 1) / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Bunga" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Bunga * (Jumlah_Angsuran - 1) / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Pinjaman" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Pinjaman * (Jumlah_Angsuran - 1) / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    ElseIf My.Settings.PB_Perhitungan_Denda = "Sisa" Then
                        Denda = Math.Ceiling(Persen_Denda / 100 * Sisa * (Jumlah_Angsuran - 1) / My.Settings.Pembulatan) * My.Settings.Pembulatan
                    End If
                    Count_Denda = "Denda " & Jumlah_Angsuran - 1 & " Bulan"
                ElseIf Keterlambatan <= 0 And Jumlah_Angsuran <= 1 Then
                    Denda = 0
                    Count_Denda = "Denda"
                End If
                lblDenda.Text = Count_Denda
            Else
                ' With Status_Bunga_Denda False, a new payment carries no Bunga or Denda and the
                ' labels return to their plain captions.
                Bunga = 0
                Denda = 0
                lblBunga.Text = "Bunga"
                lblDenda.Text = "Denda"
            End If
        Else
            ' For any Status other than "New", the amounts already in the boxes are reused and the
            ' labels are left as they are.
            Bunga = txtBunga.Text
            Denda = txtDenda.Text
        End If
        ' Minimum is the least that must be paid before any Pokok, and it includes the
        ' carried-over TunggakanLalu.
        Minimum = Bunga + Denda + TunggakanLalu
        ' For Anuitas, Pokok is the sum of the principal parts of installments Max_Angsuran
        ' through txtNo_Angsuran, where installment k has principal (A - P·i)·(1+i)^(k-1).
        ' Example: P 10,000,000, i 0.01, A 1,000,000 gives 900,000 for k=1 and 909,000 for k=2, a
        ' total of 1,809,000. If Max_Angsuran exceeds txtNo_Angsuran, the loop does not run and
        ' the sum is 0.
        If txtJenis.Text = "Anuitas" Then
            Dim JumlahAnuitas As Double = 0, A As Double, P As Double, i As Double
            A = Anuitas
            P = Convert.ToDecimal(txtPinjaman.Text)
            i = Convert.ToDecimal(txtSuku_Bunga.Text) / 100
            For AngsuranKE As Decimal = Max_Angsuran To Convert.ToDecimal(txtNo_Angsuran.Text)
                JumlahAnuitas = JumlahAnuitas + ((A - (P * i)) * (1 + i) ^ (AngsuranKE - 1))
            Next
            If JumlahAnuitas <= Sisa Then
                txtPokok.Text = Format(CDec(Math.Floor(JumlahAnuitas / My.Settings.Pembulatan) * My.Settings.Pembulatan), "###,##0")
                ' For a single installment whose rounded Pokok plus Bunga differs from Anuitas,
                ' Pokok is forced so that Pokok + Bunga + Denda equals Anuitas exactly.
                If Convert.ToDecimal(txtPokok.Text) + Bunga <> Anuitas And Jumlah_Angsuran = 1 Then
                    txtPokok.Text = Format(CDec(Anuitas - Bunga - Denda), "###,##0")
                End If
            Else
                txtPokok.Text = Format(CDec(Sisa), "###,##0")
            End If
            ' For Anuitas, txtAngsuran is overwritten with the computed Pokok.
            txtAngsuran.Text = txtPokok.Text
        Else
            ' Pokok is capped at the remaining Sisa. Example: Angsuran 500,000 × 3 = 1,500,000
            ' against Sisa 1,200,000 gives Pokok 1,200,000.
            If Angsuran * Jumlah_Angsuran <= Sisa Then
                txtPokok.Text = Format(CDec(Angsuran * Jumlah_Angsuran), "###,##0")
            Else
                txtPokok.Text = Format(CDec(Sisa), "###,##0")
            End If
        End If
        ' txtBunga and txtMinimum include TunggakanLalu, but txtBunga_Denda does not. txtMinimum2
        ' adds the Pokok text, converted back to a number, to Minimum.
        txtBunga.Text = Format(CDec(Bunga + TunggakanLalu), "###,##0")
        txtDenda.Text = Format(CDec(Denda), "###,##0")
        txtBunga_Denda.Text = Format(CDec(Bunga + Denda), "###,##0")
        txtMinimum.Text = Format(CDec(Minimum), "###,##0")
        txtMinimum2.Text = Format(CDec(Minimum + txtPokok.Text), "###,##0")
    End Sub

    ''' <summary>
    ''' Daily-interest path: Bunga covers the days from dtLastPay to dtTanggal, Denda is always
    ''' shown as 0, and Keterlambatan is cleared.
    ''' </summary>
    Sub Hitung_Bunga_Harian()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM Piutang_B_Kurang WHERE No_Rek=@No_Rek AND Lunas=0"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
        End With

        Try
            Reader = Cmd.ExecuteReader
            If Reader.Read = True Then
                TunggakanLalu = Reader.Item("Jumlah")
                MsgBox("Terdapat Tunggakan Bunga Pada Pembayaran Sebelumnya Sejumlah " & Format(CDec(TunggakanLalu), "###,##0") & " Yang Akan Dimasukkan Ke Dalam Bunga Bulan Ini", MsgBoxStyle.Exclamation)
            Else
                TunggakanLalu = 0
            End If
        Catch ex As Exception
            TunggakanLalu = 0
            MsgBox(ex.Message)
        End Try

        Dim JT As Date = txtJT.Text
        GET_NO_Angsuran()
        txtNo_Angsuran.Text = Max_Angsuran
        txtTgl_Angsuran.Text = dtTanggal.Text
        txtTgl_Angsuran2.Text = dtTanggal.Text
        txtKeterlambatan.Text = 0

        Sisa = txtSisa.Text

        Dim JmlHariLalu, JmlHariSampaiJT As Integer
        Dim Sisa2 As Double

        ' Sisa2 is the remaining balance prorated by days elapsed over days to the due date. E.g.
        ' 3,000,000 with 10 of 30 days gives 1,000,000. A zero day span takes the whole
        ' remaining balance.
        JmlHariLalu = DateDiff(DateInterval.Day, dtLastPay.Value, dtTanggal.Value)
        JmlHariSampaiJT = DateDiff(DateInterval.Day, dtLastPay.Value, JT)
        If JmlHariSampaiJT = 0 Then
            Sisa2 = Sisa
        Else
            Sisa2 = Sisa / JmlHariSampaiJT * JmlHariLalu
        End If
        ' Interest accrues at Suku_Bunga percent per 30 days. Example: Suku_Bunga 3, Sisa
        ' 2,000,000, 10 days gives 60,000 / 30 × 10 = 20,000. For any other txtJenis, Bunga is not
        ' assigned here and keeps its earlier value.
        If txtJenis.Text = "Harian" Then
            If My.Settings.PB_Perhitungan_Denda = "Harian Calvarix" Then
                ' Under the "Harian Calvarix" setting, a gap of more than 35 days raises the rate
                ' to Suku_Bunga + Persen_Denda for every elapsed day, not just the days past 35.
                If JmlHariLalu <= 35 Then
                    Bunga = Math.Ceiling(Suku_Bunga / 100 * Sisa / 30 * JmlHariLalu / My.Settings.Pembulatan) * My.Settings.Pembulatan
                Else
                    MsgBox("Pembayaran Melebihi 35 Hari. Bunga Otomatis Menjadi " & Suku_Bunga + Persen_Denda & "%.", MsgBoxStyle.Information)
                    Bunga = Math.Ceiling((Suku_Bunga + Persen_Denda) / 100 * Sisa / 30 * JmlHariLalu / My.Settings.Pembulatan) * My.Settings.Pembulatan
                End If
            Else
                Bunga = Math.Ceiling(Suku_Bunga / 100 * Sisa / 30 * JmlHariLalu / My.Settings.Pembulatan) * My.Settings.Pembulatan
            End If
        ElseIf txtJenis.Text = "Harian Menetap" Then
            Bunga = Math.Ceiling(Suku_Bunga / 100 * Pinjaman / 30 * JmlHariLalu / My.Settings.Pembulatan) * My.Settings.Pembulatan
        End If
        Count_Bunga = "Bunga " & JmlHariLalu & " Hari"

        Count_Denda = "Denda"


        lblBunga.Text = Count_Bunga
        txtBunga.Text = Format(CDec(Bunga + TunggakanLalu), "###,##0")
        txtDenda.Text = 0


        ' The minimum is the interest alone. txtMinimum2 also adds Sisa2, the prorated part of the
        ' balance, rather than the whole Sisa.
        txtMinimum.Text = Format(CDec(Bunga + TunggakanLalu), "###,##0")
        txtMinimum2.Text = Format(CDec(Bunga + TunggakanLalu + Sisa2), "###,##0")
        txtJumlah.Select()
    End Sub

    ''' <summary>
    ''' Must run after one of the calculators, because it reads Bunga, Denda and Minimum back from
    ''' their text boxes. An empty txtJumlah is treated as 0.
    ''' </summary>
    Sub HITUNG_Pokok()
        If txtJumlah.Text = "" Then
            txtJumlah.Text = 0
        End If
        Jumlah = txtJumlah.Text
        Bunga = txtBunga.Text
        Denda = txtDenda.Text
        Minimum = txtMinimum.Text
        Tunggakan = 0
        ' A payment below Minimum offers three outcomes. Yes shortens the number of installments
        ' paid, Cancel raises the amount to Minimum, and No records the shortfall as Tunggakan.
        If Jumlah < Minimum Then
            Msg = MsgBox("Jumlah pembayaran lebih kecil dari Bunga+Denda yang harus dibayar" & vbCrLf &
                         "Silahkan Pilih Opsi?" & vbCrLf & vbCrLf &
                         "Yes       : Sesuaikan Nomor Angsuran" & vbCrLf &
                         "No       : Bayar Tunggakan Pada Tagihan Berikutnya" & vbCrLf &
                         "Cancel : Bayar Sesuai Tagihan", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel)
            If Msg = MsgBoxResult.Yes Then
                If Jumlah_Angsuran <= 1 Then
                    MsgBox("Angsuran Hanya 1 Kali, Aksi tidak valid", MsgBoxStyle.Critical)
                Else
                    Try
                        ' MinimumPertama is the minimum for one installment, and Angsuran1 is how
                        ' many whole installments the payment covers. Example: txtMinimum 300,000
                        ' over 3 installments gives 100,000 each; paying 250,000 gives Floor(2.5)
                        ' = 2, and with LastAngsuran 5 txtNo_Angsuran becomes 7. The number, dates
                        ' and checks are then recomputed.
                        Dim MinimumPertama As Double = txtMinimum.Text / Jumlah_Angsuran
                        Dim Angsuran1 As Integer = Math.Floor(txtJumlah.Text / MinimumPertama)
                        txtNo_Angsuran.Text = Angsuran1 + LastAngsuran
                        GET_NO_Angsuran()
                        HITUNG_Tanggal()
                        Cek_Angsuran()
                        txtKeterangan.Text = txtNo_Angsuran.Text & " X Angsuran"
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                End If
            ElseIf Msg = MsgBoxResult.Cancel Then
                ' Only the amount is changed here; the controls stay enabled so the payment can be
                ' processed again.
                txtJumlah.Text = Minimum
            ElseIf Msg = MsgBoxResult.No Then
                ' Pokok becomes 0 and the shortfall is taken off Bunga first, then off Denda.
                ' Example: Bunga 80,000, Denda 20,000, Minimum 100,000, Jumlah 10,000 gives
                ' Tunggakan 90,000, so Bunga shows 0 and Denda 20,000 - 10,000 = 10,000. For other
                ' Status values, Tunggakan stays 0 and Pokok keeps its earlier value.
                If Status = "New" Then
                    Pokok = 0
                    Sisa2 = Sisa - Pokok
                    Tunggakan = Minimum - Jumlah
                    MsgBox("Kekurangan Sebesar " & Format(CDec(Tunggakan), "###,##0") & " Akan Dimasukkan ke Tagihan Bulan Berikutnya", MsgBoxStyle.Exclamation)
                    txtSisa2.Text = Format(CDec(Sisa2), "###,##0")
                    If Tunggakan <= Bunga Then
                        Bunga = Bunga - Tunggakan
                        txtBunga.Text = Format(CDec(Bunga), "###,##0")
                    Else
                        txtBunga.Text = 0
                        txtDenda.Text = Format(CDec(Denda - (Tunggakan - Bunga)), "###,##0")
                    End If
                End If
                txtPokok.Text = Format(CDec(Pokok), "###,##0")
                txtJumlah.Text = Format(CDec(txtJumlah.Text), "###,##0")
                txtKeterangan.Text = "Kurang bayar sebesar " & Format(CDec(Tunggakan), "###,##0") & ""
                If Status = "New" Then
                    btnSimpan.Enabled = True
                    btnPrint.Enabled = True
                End If
                If My.Settings.Auto_Print = True Then
                    btnPrint.Focus()
                Else
                    btnSimpan.Focus()
                End If
                ' The entry controls are locked so the split cannot go out of step with the amount
                ' before it is saved.
                txtJumlah.Enabled = False
                txtNo_Rek.Enabled = False
                btnCari.Enabled = False
                dtTanggal.Enabled = False
            End If
        Else
            If Status = "New" Then
                ' If Pokok would exceed Sisa, txtJumlah is cut by the excess and the method runs
                ' again. Example: Sisa 1,000,000, Bunga 50,000, Jumlah 1,200,000 gives Sisa2
                ' -150,000, then Jumlah 1,050,000 and Sisa2 0. Pokok and Sisa2 are shared fields,
                ' so the outer call then writes the corrected values again.
                Pokok = Jumlah - Bunga - Denda
                Sisa2 = Sisa - Pokok
                If Sisa2 < 0 Then
                    MsgBox("Pembayaran Melebihi Tagihan Pokok. Jumlah Bayar Akan disesuaikan.", MsgBoxStyle.Information)
                    txtJumlah.Text = txtJumlah.Text + Sisa2
                    Call HITUNG_Pokok()
                End If
                txtSisa2.Text = Format(CDec(Sisa2), "###,##0")
            End If
            txtPokok.Text = Format(CDec(Pokok), "###,##0")
            txtJumlah.Text = Format(CDec(txtJumlah.Text), "###,##0")
            If Status = "New" Then
                btnSimpan.Enabled = True
                btnPrint.Enabled = True
            End If
            If My.Settings.Auto_Print = True Then
                btnPrint.Focus()
            Else
                btnSimpan.Focus()
            End If
            txtJumlah.Enabled = False
            txtNo_Rek.Enabled = False
            btnCari.Enabled = False
            dtTanggal.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the header row whose No_Trx matches, taking every amount from the text boxes. These
    ''' must therefore hold numbers that Convert.ToDecimal accepts. Errors are shown, not rethrown.
    ''' </summary>
    Sub UPDATE_Piutang_B_Head()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Angsuran", txtNo_Angsuran.Text)
            .Parameters.AddWithValue("@Tgl_Bayar", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Tgl_Angsuran", txtTgl_Angsuran.Text)
            .Parameters.AddWithValue("@Pokok", Convert.ToDecimal(txtPokok.Text))
            .Parameters.AddWithValue("@Bunga", Convert.ToDecimal(txtBunga.Text))
            .Parameters.AddWithValue("@Denda", Convert.ToDecimal(txtDenda.Text))
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(txtJumlah.Text))
            .Parameters.AddWithValue("@Jurnal_ID", txtJurnal_ID.Text)
            If txtKeterangan.Text <> "" Then
                .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            Else
                ' An empty txtKeterangan falls back to "<Jumlah_Angsuran> X Angsuran".
                .Parameters.AddWithValue("@Keterangan", Jumlah_Angsuran & " X Angsuran")
            End If
            ' Concatenating with "" turns each value into a string, and a Nothing SelectedValue
            ' becomes an empty string.
            .Parameters.AddWithValue("@User_ID", "" & User_ID & "")
            .Parameters.AddWithValue("@TBS_ID", "" & TBS_NoTrx & "")
            .Parameters.AddWithValue("@Kas_ID", "" & cboAkun.SelectedValue & "")
            .CommandText = "UPDATE PIUTANG_B_Header SET No_Trx=@No_Trx,No_Rek=@No_Rek,No_Angsuran=@No_Angsuran,Tgl_Bayar=@Tgl_Bayar,Tgl_Angsuran=@Tgl_Angsuran,Pokok=@Pokok,Bunga=@Bunga,Denda=@Denda,Jumlah=@Jumlah,Jurnal_ID=@Jurnal_ID, Keterangan=@Keterangan, User_ID=@User_ID, TBS_ID=@TBS_ID, Kas_ID=@Kas_ID WHERE No_Trx=@No_Trx"
        End With

        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("ERROR Update PB_Head " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Records Tunggakan, set in HITUNG_Pokok's No branch, with Lunas 0, so the SELECT at the start
    ''' of the next calculation for this account picks it up. VALUES is positional, so the table's
    ''' column order must match these six values.
    ''' </summary>
    Sub INSERT_Piutang_B_Kurang()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@No_Angsuran", txtNo_Angsuran.Text)
            .Parameters.AddWithValue("@Tgl_Bayar", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jumlah", Convert.ToDecimal(Tunggakan))
            .Parameters.AddWithValue("@Lunas", 0)
            .CommandText = "INSERT INTO PIUTANG_B_Kurang VALUES (@No_Trx,@No_Rek,@No_Angsuran,@Tgl_Bayar,@Jumlah,@Lunas)"
        End With
        Try
            Cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            MsgBox("ERROR Insert PB_Kurang " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Lunas to 1 on every PIUTANG_B_Kurang row for the account, not only one transaction.
    ''' After this, no earlier shortfall is added to the next bill.
    ''' </summary>
    Sub UPDATE_Piutang_B_Kurang()
        Dim Cmd As New SqlClient.SqlCommand
        With Cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo_Trx.Text)
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .CommandText = "UPDATE PIUTANG_B_Kurang SET Lunas=1 WHERE No_Rek=@No_Rek"
        End With
        Try
            Cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            MsgBox("ERROR Update PB_Kurang " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
