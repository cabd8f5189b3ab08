' Divides the SHU amounts typed in for a year among members in proportion to their Anggota_SHU
' totals. Each member's share goes into Anggota_SHU_Pembagian, and the share less tax is credited
' as an Anggota_Simpanan row. btnBagi_Click runs the steps in order: CEK_SHU sets Updating,
' DELETE_Simpanan and DELETE_SHU clear an earlier run, SELECT_SUM_Anggota_SHU fills the year
' totals, and BAGIKAN_SHU writes one pair of rows per member with a number from GET_NUM. These
' methods pass their working values through form-level fields, so they only work when called in
' that order.
Imports System.Data.SqlClient

Public Class Saham_Pembagian
    Dim NoAnggota, Tahun As Integer
    ''' <summary>
    ''' Per-member working values, overwritten on each row in BAGIKAN_SHU; the Persen_ fields hold
    ''' percentages from 0 to 100.
    ''' </summary>
    Dim Simpanan, Jasa, Persen_Simpanan, Persen_Jasa, SHU As Double
    ''' <summary>
    ''' Year totals set by SELECT_SUM_Anggota_SHU; both being zero means there is nothing to divide.
    ''' </summary>
    Dim SUM_Simpanan, SUM_Jasa As Double
    ''' <summary>
    ''' Amounts from txtSimpanan and txtJasa that are shared out among members.
    ''' </summary>
    Dim Pembagian_Simpanan, Pembagian_Jasa As Double
    ''' <summary>
    ''' S_Trx holds the number from the latest GET_NUM call, so both inserts for one member carry
    ''' the same NoTrx.
    ''' </summary>
    Dim S_Trx, JID As String
    Dim SHU_Total As Double
    ''' <summary>
    ''' Set by CEK_SHU when the year already has rows in Anggota_SHU_Pembagian.
    ''' </summary>
    Dim Updating As Boolean
    Dim Persen_PPH As Double
    ''' <summary>
    ''' PPH_Total starts at zero at the beginning of each BAGIKAN_SHU run.
    ''' </summary>
    Dim PPH, PPH_Total As Single

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If txtSimpanan.Text = "" Or txtJasa.Text = "" Then
            MsgBox("Masukkan Jumlah SHU yang akan dibagi Berdasarkan Simpanan dan berdasarkan Jasa", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ReportType = "Pembagian Saham"

        With Reports_General
            ' The report form is shown as an MDI child unless Mode is "Basic".
            If Mode <> "Basic" Then .MdiParent = MDI_Parent

            .Show()
            .Focus()
        End With
    End Sub

    Private Sub txtSimpanan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSimpanan.KeyDown
        If e.KeyCode = Keys.Enter And txtSimpanan.Text <> "" Then
            ' Enter rounds the value to whole units and adds group separators, so 1500000 becomes
            ' 1,500,000 with a comma separator; focus then moves on to the next field.
            txtSimpanan.Text = Format(CDec(txtSimpanan.Text), "###,##0")
            txtJasa.Select()
        End If
    End Sub

    Private Sub txtJasa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJasa.KeyDown
        If e.KeyCode = Keys.Enter And txtJasa.Text <> "" Then
            txtJasa.Text = Format(CDec(txtJasa.Text), "###,##0")
            txtPPH.Select()
        End If
    End Sub

    Private Sub txtTahun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTahun.KeyDown
        ' Enter moves focus from year to savings amount to service amount to tax percent.
        If e.KeyCode = Keys.Enter And txtTahun.Text <> "" Then
            txtSimpanan.Select()
        End If
    End Sub

    Private Sub Saham_Pembagian_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The year defaults to the current year.
        txtTahun.Text = Format(DateTime.Today.Date, "yyyy")
    End Sub

    Private Sub btnBagi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBagi.Click
        If txtSimpanan.Text = "" Then
            MsgBox("Masukkan Jumlah SHU yang Akan Dibagi Berdasarkan Simpanan Anggota", MsgBoxStyle.Information)
            Exit Sub
        ElseIf txtJasa.Text = "" Then
            MsgBox("Masukkan Jumlah SHU yang Akan Dibagi Berdasarkan Jasa Anggota", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' DELETE_Simpanan must run before DELETE_SHU, because it reads the NoTrx values from the
        ' Anggota_SHU_Pembagian rows that DELETE_SHU removes.
        Call CEK_SHU()
        If Updating = True Then
            Msg = MsgBox("Pembagian SHU Tahun " & txtTahun.Text & " Sudah Ada. Perbaharui Data?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If Msg = MsgBoxResult.Yes Then
                Call DELETE_Simpanan()
                Call DELETE_SHU()
            Else
                Exit Sub
            End If
        End If

        ' CDbl parses the separator-formatted text back to a number, so "1,500,000" becomes
        ' 1500000.
        Pembagian_Simpanan = CDbl(txtSimpanan.Text)
        Pembagian_Jasa = CDbl(txtJasa.Text)

        Call SELECT_SUM_Anggota_SHU()
        ' By this point a replaced division has already been deleted, so leaving here leaves the
        ' year empty.
        If SUM_Jasa + SUM_Simpanan = 0 Then
            MsgBox("Tidak Ada Data. Mohon Lakukan Transaksi-->Proses Bulan Saham", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Call BAGIKAN_SHU()
        ' The logged amount is the sum of both entered amounts.
        Call LOG("Edit/Insert", "Pembagian SHU", "Multi", Convert.ToDecimal(txtJasa.Text) + Convert.ToDecimal(txtSimpanan.Text), "Pembagian SHU Tahun " & txtTahun.Text & "")
    End Sub

    Sub CEK_SHU()
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                ' The year is put into the SQL as a number, so text that is not a number throws,
                ' is caught below, and leaves Updating unchanged.
                .CommandText = "SELECT COUNT(NoAnggota) FROM Anggota_SHU_Pembagian WHERE Tahun=" & Convert.ToDecimal(txtTahun.Text) & ""
            End With
            Reader = CMD.ExecuteReader
            If Reader.Read Then
                ' COUNT always returns one row; a value above zero means the year was already
                ' divided.
                If Reader.GetValue(0) > 0 Then
                    Updating = True
                Else
                    Updating = False
                End If
            Else
                Updating = False
            End If
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub DELETE_SHU()
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                .CommandText = "DELETE FROM Anggota_SHU_Pembagian WHERE Tahun=" & Convert.ToDecimal(txtTahun.Text) & ""
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub DELETE_Simpanan()
        Dim TRANSSIMPANAN, JRNO As String
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim dt As New DataTable
        Try
            cmd = New SqlCommand
            cmd.Connection = CONN.Open
            cmd.CommandType = CommandType.Text
            ' All of the year's rows are loaded and the connection closed before the loop, so each
            ' row's commands run without an open reader.
            cmd.CommandText = "SELECT * FROM Anggota_SHU_Pembagian WHERE Tahun=" & Convert.ToDecimal(txtTahun.Text) & ""
            da = New SqlDataAdapter(cmd)
            ds.Clear()
            da.Fill(ds, "MDT_Simpanan")
            CONN.Close()
            dt = ds.Tables("MDT_Simpanan")

            If dt.Rows.Count <= 0 Then Exit Sub
            For Each row As DataRow In dt.Rows
                Application.DoEvents()
                ' Index 5 is NoTrx, matching the VALUES order in BAGIKAN_SHU.
                TRANSSIMPANAN = row(5)

                Dim Cmd2 As New SqlCommand
                With Cmd2
                    .Connection = CONN.Open
                    ' The credit's journal number is in its own Jurnal_ID once Proses Jurnal has run.
                    .CommandText = "SELECT Jurnal_ID FROM Anggota_Simpanan WHERE NoTrx=@NoTrx"
                    .Parameters.AddWithValue("@NoTrx", TRANSSIMPANAN)
                    ' Appending "" turns a missing Jurnal_ID into a string so the parameter below
                    ' is never Nothing.
                    JRNO = .ExecuteScalar() & ""
                    .CommandText = "DELETE FROM Anggota_Simpanan WHERE NoTrx=@NoTrx"
                    .ExecuteNonQuery()
                    ' Clearing swaps @NoTrx for @No_Trx; the one parameter then serves both
                    ' journal deletes, detail rows before the head.
                    .Parameters.Clear()
                    .CommandText = "DELETE FROM Jurnal_Detail WHERE No_Trx=@No_Trx"
                    .Parameters.AddWithValue("@No_Trx", JRNO)
                    .ExecuteNonQuery()
                    .CommandText = "DELETE FROM Jurnal_Head WHERE No_Trx=@No_Trx"
                    .ExecuteNonQuery()
                End With
            Next
        Catch ex As Exception
            MsgBox("ERROR DELETE Simpanan " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Sub SELECT_SUM_Anggota_SHU()
        Try
            Dim CMD As New SqlCommand
            With CMD
                .Connection = CONN.Open
                ' ISNULL makes both totals 0 instead of DBNull when the year has no rows;
                ' SUM_Simpanan comes from the Jumlah column.
                .CommandText = "SELECT ISNULL(SUM(Jumlah),0),ISNULL(SUM(Jasa),0) FROM Anggota_SHU WHERE Tahun=" & Convert.ToDecimal(txtTahun.Text) & ""
            End With
            Reader = CMD.ExecuteReader
            Do While Reader.Read = True
                SUM_Simpanan = Reader.GetValue(0)
                SUM_Jasa = Reader.GetValue(1)
            Loop
        Catch ex As Exception
            MsgBox("ERROR SUM_SHU " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub
    Sub GET_NUM()
        ' Returns the highest number already issued today for this branch and computer.
        Dim cmd As New SqlClient.SqlCommand("SELECT MAX([NoTrx]) AS MaxID FROM Anggota_Simpanan WHERE NoTrx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", (My.Settings.KodeCabang & My.Settings.IDKomputer) & Format(Today, "yyMMdd") & "%")
        Dim Nomor, L_Nomor, NomorString As String
        Dim Counter, Num_Len As Integer
        Dim Num_Holder As Object
        Num_Holder = cmd.ExecuteScalar
        ' MAX returns DBNull when nothing matches the prefix, so numbering starts at 1.
        If Num_Holder Is DBNull.Value Then
            Counter = 1
            NomorString = CStr(1)
        Else
            ' Removes the first eight characters, which matches the prefix length only when
            ' KodeCabang and IDKomputer together are two characters. For example, if the highest
            ' number ends in 0007, Counter becomes 8 and the new number ends in 0008.
            Nomor = Num_Holder.Remove(0, 8)
            Counter = CInt(Nomor)
            Counter = Counter + 1
            NomorString = Counter.ToString
        End If
        Num_Len = NomorString.Length
        ' Pads the counter to four digits; from 10000 up L_Nomor stays Nothing, which concatenates
        ' as nothing.
        If Num_Len = 1 Then
            L_Nomor = "000"
        ElseIf Num_Len = 2 Then
            L_Nomor = "00"
        ElseIf Num_Len = 3 Then
            L_Nomor = "0"
        ElseIf Num_Len = 4 Then
            L_Nomor = ""
        End If


        NomorString = (My.Settings.KodeCabang & My.Settings.IDKomputer) & Format(DateTime.Today, "yyMMdd") & L_Nomor & Counter.ToString

        S_Trx = NomorString
        CONN.Close()
    End Sub

    '==========================SHU PEMBAGIAN==========================
    Sub BAGIKAN_SHU()
        Try
            Dim cmd As SqlCommand
            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            Dim dt As New DataTable

            cmd = New SqlCommand
            cmd.Connection = CONN.Open
            cmd.CommandType = CommandType.Text
            ' Loads the year's rows into memory so the connection can close before the per-row
            ' inserts.
            cmd.CommandText = "SELECT * FROM Anggota_SHU WHERE Tahun=" & Convert.ToDecimal(txtTahun.Text) & ""
            da = New SqlDataAdapter(cmd)
            ds.Clear()
            da.Fill(ds, "MDT_SHU")
            CONN.Close()
            dt = ds.Tables("MDT_SHU")
            If dt.Rows.Count <= 0 Then
                MsgBox("Tidak Ada Data. Mohon Lakukan Transaksi-->Proses Bulan Saham", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            PPH_Total = 0
            SHU_Total = 0
            PB.Maximum = dt.Rows.Count
            PB.Value = 0
            For Each row As DataRow In dt.Rows
                Application.DoEvents()
                ' Columns 0, 1, 5 and 6 are read as member number, year, savings and service.
                NoAnggota = row(0)
                Tahun = row(1)
                Simpanan = row(5)
                Jasa = row(6)

                If SUM_Simpanan > 0 Then
                    ' Example: savings of 200 out of SUM_Simpanan 1000 gives 20%, and a 1,500,000
                    ' pool then gives Floor(0.2 × 1,500,000) = 300,000. Flooring each share can
                    ' leave the total paid slightly below the amount entered.
                    Persen_Simpanan = (Simpanan / SUM_Simpanan) * 100
                Else
                    Persen_Simpanan = 0
                End If

                If SUM_Jasa > 0 Then
                    Persen_Jasa = (Jasa / SUM_Jasa) * 100
                Else
                    Persen_Jasa = 0
                End If

                If Persen_Simpanan > 0 Then
                    Simpanan = Math.Floor((Persen_Simpanan / 100) * Pembagian_Simpanan)
                Else
                    Simpanan = 0
                End If

                If Persen_Jasa > 0 Then
                    Jasa = Math.Floor((Persen_Jasa / 100) * Pembagian_Jasa)
                Else
                    Jasa = 0
                End If
                SHU = Simpanan + Jasa

                ' txtPPH is read again for every row; empty means no tax, and text that is not a
                ' number throws to the Catch after earlier members were already inserted.
                If txtPPH.Text = "" Then
                    Persen_PPH = 0
                Else
                    Persen_PPH = txtPPH.Text
                End If
                If Persen_PPH = 0 Then
                    PPH = 0
                Else
                    If SHU > 0 Then
                        ' Tax is rounded up, so 15% of 300,001 (45,000.15) becomes 45,001.
                        PPH = Math.Ceiling((Persen_PPH / 100) * SHU)
                    Else
                        PPH = 0
                    End If
                End If

                SHU_Total += SHU
                PPH_Total += PPH

                ' INSERT_Simpanan stores each number before the next call, so every member gets
                ' the next counter value.
                Call GET_NUM()

                Dim CMD2 As New SqlCommand
                With CMD2
                    .Connection = CONN.Open
                    ' The VALUES order is NoAnggota, Tahun, Simpanan, Jasa, SHU, NoTrx, Akun, PPH;
                    ' DELETE_Simpanan relies on NoTrx being at index 5.
                    .CommandText = "INSERT INTO Anggota_SHU_Pembagian VALUES(" & NoAnggota & "," & Tahun & "," & Simpanan & "," & Jasa & "," & SHU & ",@NoTrx,@Akun," & PPH & ")"
                    .Parameters.AddWithValue("@NoTrx", S_Trx)
                    .Parameters.AddWithValue("@Akun", MDI_Parent.Laba_Ditahan & "")
                    .ExecuteNonQuery()
                End With

                ' Uses the NoAnggota, SHU, PPH and S_Trx fields just set for this member.
                Call INSERT_Simpanan()

                PB.Value += 1
            Next
            MsgBox("Sukses", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("ERROR INSERT SHU " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub

    Sub INSERT_Simpanan()
        Dim CMD As New SqlCommand
        With CMD
            .Connection = CONN.Open
            ' The credit is the share less tax, so an SHU of 300,000 with a PPH of 45,000 credits
            ' 255,000, dated today.
            .CommandText = "INSERT INTO Anggota_Simpanan VALUES(@NoTrx,@Tanggal," & NoAnggota & ",0,0," & SHU - PPH & ",@Akun)"
            .Parameters.AddWithValue("@NoTrx", S_Trx & "")
            .Parameters.AddWithValue("@Tanggal", DateTime.Today.Date)
            .Parameters.AddWithValue("@Akun", MDI_Parent.Laba_Ditahan & "")
            .ExecuteNonQuery()
        End With
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        Msg = MsgBox("Yakin Akan Membatalkan Pembagian SHU Tahun " & txtTahun.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If Msg = vbYes Then
            ' Uses the same delete order as replacing a division, because the credits are found
            ' through Anggota_SHU_Pembagian.
            Call DELETE_Simpanan()
            Call DELETE_SHU()
            Dim Nominal As Double
            Try
                ' Empty or unparsable amount fields make the logged amount 0.
                Nominal = CDbl(txtSimpanan.Text) + CDbl(txtJasa.Text)
            Catch ex As Exception
                Nominal = 0.0
            End Try
            Call LOG("Delete", "Pembagian SHU", "", Nominal, "Tahun " & txtTahun.Text & "")
            MsgBox("Sukses", MsgBoxStyle.Information)
        Else
            Exit Sub
        End If
    End Sub

    Sub SELECT_Exported()
        Try
            cmdExported = New SqlCommand
            cmdExported.Connection = CONN.Open
            cmdExported.CommandType = CommandType.Text
            cmdExported.CommandText = "SELECT NoAnggota FROM Anggota_SHU_Pembagian WHERE Tahun=@Tahun Order By NoAnggota ASC"
            cmdExported.Parameters.AddWithValue("@Tahun", txtTahun.Text)
            daExported = New SqlDataAdapter(cmdExported)
            ' Clearing the shared dataset stops repeated exports from piling up rows.
            dsExported.Clear()
            daExported.Fill(dsExported, "SHU")
            dtExported = dsExported.Tables("SHU")

        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim l_result As DialogResult = ExportFolder.ShowDialog()
        If l_result = Windows.Forms.DialogResult.OK Then
            SELECT_Exported()
            ' The file always has the same name inside the chosen folder, and it holds only the
            ' year's member numbers from SELECT_Exported.
            ExcelPath = ExportFolder.SelectedPath & "\" & "Pembagian SHU.xls"
            WriteXLSFile(ExcelPath, dsExported, "SHU")
        End If
    End Sub
End Class
