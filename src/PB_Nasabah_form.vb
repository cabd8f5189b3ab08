' Supports a form that creates receivable accounts in PIUTANG_B_Nasabah. BARU resets the form and
' calls GET_NUM to propose the next eight-digit account number. INS_NUM stores that number with
' the default cash ID, and CEK_Saved sets Saved by looking the number up in
' PIUTANG_B_Nasabah_InnerJoin. CEK_Nasabah fills name and address from TBLNasabah, and
' SELECT_Jenis binds the type list. The HITUNG routines derive the due date, instalment and fee
' from the text boxes, and each query takes its connection from CONN.Open and then closes CONN.
Imports System.Data.SqlClient
Imports System.Data.DataView

Partial Public Class PB_Nasabah
    Inherits System.Windows.Forms.Form

    Sub GET_NUM()
        Dim strNum, strZero As String
        Dim lenNum, Number As Integer
        Try
            Dim cmd As New SqlCommand("SELECT MAX([No_Rek]) AS MaxID FROM PIUTANG_B_Nasabah ", CONN.Open)
            Dim x As Object
            x = cmd.ExecuteScalar
            ' An empty table returns DBNull, so numbering starts at "00000001".
            If x Is DBNull.Value Then
                Number = 1
                strNum = "0000000" & Number.ToString
            ElseIf x = 0 Then
                Number = 1
                strNum = "0000000" & Number.ToString
            Else
                ' Example: a maximum of "00000041" parses to 41, becomes 42, and is padded below
                ' to "00000042"; Remove(0, 0) removes nothing.
                strNum = CType(x, String)
                Number = CInt(strNum.Remove(0, 0))
                Number = Number + 1
                strNum = Number.ToString

                lenNum = strNum.Length
                If lenNum = 1 Then
                    strZero = "0000000"
                ElseIf lenNum = 2 Then
                    strZero = "000000"
                ElseIf lenNum = 3 Then
                    strZero = "00000"
                ElseIf lenNum = 4 Then
                    strZero = "0000"
                ElseIf lenNum = 5 Then
                    strZero = "000"
                ElseIf lenNum = 6 Then
                    strZero = "00"
                ElseIf lenNum = 7 Then
                    strZero = "0"
                ElseIf lenNum = 8 Then
                    ' Eight digits need no padding; a ninth digit leaves strZero unset, so Insert
                    ' raises and the Catch runs.
                    strZero = ""
                End If
                strNum = strNum.Insert(0, strZero)
            End If
            txtNo_Rek.Text = strNum
            CONN.Close()
        Catch ex As Exception
            ' On failure the number box keeps its current text and gets focus for manual entry.
            CONN.Close()
            txtNo_Rek.Select()
        End Try
    End Sub
    Sub INS_NUM()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into PIUTANG_B_Nasabah (No_Rek,Kas_ID) VALUES(@No_Rek,@Kas_ID)"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .Parameters.AddWithValue("@Kas_ID", My.Settings.DefaultKas)
            Try
                ' Finally closes CONN even when the insert raises, and the exception still reaches
                ' the caller.
                .ExecuteNonQuery()
            Finally
                CONN.Close()
            End Try
        End With
    End Sub
    Sub CEK_Saved()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            .CommandText = "SELECT * FROM PIUTANG_B_Nasabah_InnerJoin WHERE No_Rek=@No_Rek"
        End With
        Try
            Reader = cmd.ExecuteReader
            ' Saved is True when at least one joined row has this account number.
            If Reader.Read = True Then
                Saved = True
            Else
                Saved = False
            End If
            CONN.Close()
        Catch ex As Exception
            MsgBox("Error " & Err.Description)
            CONN.Close()
        End Try
    End Sub
    Sub BARU()
        CLEAR_Text()
        Status = "New"
        Posted = False
        txtNo_Rek.Text = ""
        txtJurnal_ID.Text = ""
        Enable_Content()
        ' Runs after the fields are cleared so the proposed number fills the emptied box.
        GET_NUM()
        txtNo_Rek.Enabled = True
        txtNo_Rek.Select()
    End Sub
    Sub CEK_Nasabah()
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "Select Nama_Nasabah,Alamat From TBLNasabah Where No_ID=@No_ID"
            .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
        End With
        Try
            Reader = cmd.ExecuteReader
            If Reader.Read = True Then
                txtNama.Text = Reader.GetValue(0)
                txtAlamat.Text = Reader.GetValue(1)
                cboJenis.Focus()
            Else
                ' When no customer matches, the name and address boxes keep their previous text.
                MsgBox("Nasabah tidak ditemukan. Masukkan kembali ID Nasabah, atau tekan F5 untuk mencari.", MsgBoxStyle.Exclamation)
            End If
            Reader.Close()
            CONN.Close()
        Catch
            MsgBox("Error " & Err.Description)
            CONN.Close()
        End Try
    End Sub
    Sub SELECT_Jenis()
        Try
            cmdPB_Jenis = New SqlCommand
            With cmdPB_Jenis
                .Connection = CONN.Open
                .CommandType = CommandType.Text
                .CommandText = "Select * From PIUTANG_B_Jenis"
            End With
            daPB_Jenis = New SqlDataAdapter(cmdPB_Jenis)
            ' Clearing first stops repeated calls from adding duplicate rows to the table.
            dsPB_Jenis.Clear()
            daPB_Jenis.Fill(dsPB_Jenis, "MDT_PB_Jenis")
            CONN.Close()
            dtPB_Jenis = dsPB_Jenis.Tables("MDT_PB_Jenis")

            With cboJenis
                .DataSource = dsPB_Jenis.Tables("MDT_PB_Jenis")
                .DisplayMember = "Jenis"
                .ValueMember = "Kode"
                ' Reselects the type code saved in settings, when one is set.
                If My.Settings.PB_Last_Jenis <> Nothing Then .SelectedValue = My.Settings.PB_Last_Jenis
            End With

        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Sub HITUNG_JT()
        Dim a As Double = txtJW.Text
        Dim jt_realisasi As Date = txtRealisasi.Text
        ' Matches on display text. "Harian" types add days, "Mingguan" types add weeks, and all
        ' others add months; a term of 3 on a weekly type puts the due date 21 days after
        ' realisation.
        If cboJenis.Text = "Harian Menetap" Or cboJenis.Text = "Harian" Then
            JT = DateAdd(DateInterval.Day, a, jt_realisasi)
        ElseIf cboJenis.Text = "Mingguan Menetap" Or cboJenis.Text = "Mingguan Menurun" Then
            JT = DateAdd("ww", a, jt_realisasi)
        Else
            JT = DateAdd(DateInterval.Month, a, jt_realisasi)
        End If
        txtJT.Text = JT
    End Sub
    Sub HITUNG_Angsuran()
        Pinjaman = txtPinjaman.Text
        Dim a As Double = txtJW.Text
        ' Example: 1,000,000 over a term of 10 gives 100,000 per instalment.
        Angsuran = Pinjaman / a
        ' The boxes now hold thousand-separated text, which later calls parse back into numbers.
        txtPinjaman.Text = Format(CDec(Pinjaman), "###,##0")
        txtAngsuran.Text = Format(CDec(Angsuran), "###,##0")
    End Sub
    Sub HITUNG_Adm()
        Pinjaman = txtPinjaman.Text
        Dim persen As Double = txtAdm.Text
        ' Rounds the fee up to a multiple of Pembulatan. For example, 1,234,000 at 1.5% is 18,510;
        ' with a Pembulatan of 1,000 this gives ceiling(18.51) = 19, so the fee is 19,000.
        Administrasi = Math.Ceiling((Pinjaman * (persen / 100)) / My.Settings.Pembulatan) * My.Settings.Pembulatan
    End Sub

End Class
