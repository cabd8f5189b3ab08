' Reverses a book closing for the date range chosen on the form. It clears the Posted flag on
' journal header and detail rows in that range and deletes the closed journal rows there. It then
' rebuilds Akun_Awal_Closed from Akun_Awal and writes a recomputed balance for the account in
' MDI_Parent.Laba_Ditahan. Batal runs the steps in a fixed order, and the read steps fill the
' class fields that UPDATE_SHU later reads. Each step opens and closes the shared CONN itself, and
' most rethrow, so Batal stops at the first failed step and btnProses_Click reports it.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class Tutup_Buku_Batal
    ''' <summary>
    ''' These four fields carry values between the read steps and UPDATE_SHU, so they are only
    ''' meaningful after SELECT_SHU_Awal and SUM_SHU have run in the same Batal call.
    ''' </summary>
    Dim SHU As Double
    Dim SHU_Awal As Double
    Dim Debet As Double
    Dim Kredit As Double
    ''' <summary>
    ''' When set, this start date overrides the default in Load, makes the process ask for
    ''' confirmation and closes the form when it finishes.
    ''' </summary>
    Public Dari As String = ""
    Sub UPDATE_JURNAL_Detail()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            ' Only the date part is passed, so BETWEEN includes every row dated on either end day.
            .CommandText = "UPDATE Jurnal_Detail Set Posted=0 WHERE Posted=1 And Tanggal BETWEEN @Dari AND @Sampai"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Sub UPDATE_JURNAL_Head()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            .CommandText = "UPDATE Jurnal_Head Set Posted=0 WHERE Posted=1 and Tanggal BETWEEN @Dari AND @Sampai"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Sub DEELE_Detail_Closed()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Dari", dtDari.Value.Date)
            .Parameters.AddWithValue("@Sampai", dtSampai.Value.Date)
            .CommandText = "Delete From Jurnal_Closed WHERE Tanggal BETWEEN @Dari AND @Sampai"
            Try
                ' Unlike the other steps this one does not rethrow, so Batal goes on to the next
                ' step even if the delete fails.
                .ExecuteNonQuery()
                CONN.Close()
            Catch ex As Exception
                ' This step reports its own error, prefixed with the method name.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub
    Sub DELETE_Akun_Awal_Closed()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' This empties the whole table regardless of the date range, so COPY_NR and COPY_LR
            ' must run after it or rows would be duplicated.
            .CommandText = "DELETE  FROM Akun_Awal_Closed"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Sub COPY_NR()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=0"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Sub COPY_LR()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' LR=1 rows are copied with a zero opening balance, while COPY_NR keeps Saldo_Awal for
            ' LR=0 rows.
            .CommandText = "INSERT INTO Akun_Awal_Closed (CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,Saldo_Awal,CF,MT,NR,LR,PM)SELECT CID,GID,HID,KodeAkun,NamaAkun,Normal_Post,0,CF,MT,NR,LR,PM FROM Akun_Awal WHERE LR=1"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub

    Sub SELECT_SHU_Awal()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "SELECT (Saldo_Awal) FROM Akun_Daftar Where KodeAkun=@KodeAkun"
            Try
                Reader = .ExecuteReader
                ' If several rows match, the last one read wins. If none match or the read fails,
                ' SHU_Awal keeps its previous value, which is 0 on the first run.
                While Reader.Read
                    SHU_Awal = Reader.GetValue(0)
                End While
            Catch ex As Exception
            End Try
            CONN.Close()
        End With
    End Sub
    Sub Debet_SHU_Posted()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            ' Posted=1 rows inside the range were already reset by UPDATE_JURNAL_Detail, so this
            ' sum only counts posted rows outside the range. With no matching rows SUM returns
            ' DBNull, the Double assignment throws, and the Catch sets Debet to 0.
            .CommandText = "SELECT SUM(Debet) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    Debet = Reader.GetValue(0)
                End While
            Catch ex As Exception
                Debet = 0
            End Try
            CONN.Close()
        End With
    End Sub
    Sub Kredit_SHU_Posted()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "SELECT SUM(Kredit) FROM Jurnal_Detail WHERE KodeAkun=@KodeAkun AND Posted=1"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    Kredit = Reader.GetValue(0)
                End While
            Catch ex As Exception
                Kredit = 0
            End Try
            CONN.Close()
        End With
    End Sub
    ''' <summary>
    ''' Debet and Kredit must be read first because the balance below subtracts and adds them.
    ''' </summary>
    Sub SUM_SHU()
        Debet_SHU_Posted()
        Kredit_SHU_Posted()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "SELECT SUM(Saldo_Awal) FROM RL_Awal"
            Try
                Reader = .ExecuteReader
                While Reader.Read
                    ' Example: an RL_Awal total of 500, Debet 100 and Kredit 300 give SHU = (500 -
                    ' 100) + 300 = 700.
                    SHU = (If(Reader.IsDBNull(0), 0.0, CDbl(Reader.GetValue(0))) - Debet) + Kredit
                End While
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Sub UPDATE_SHU()
        Dim cmd As SqlCommand = New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' With SHU_Awal 1000 and SHU 700, the Laba_Ditahan row in Akun_Awal_Closed gets 1700.
            ' This only works after COPY_NR or COPY_LR has recreated that row.
            .Parameters.AddWithValue("@SHU", SHU_Awal + SHU)
            .Parameters.AddWithValue("@KodeAkun", MDI_Parent.Laba_Ditahan)
            .CommandText = "UPDATE Akun_Awal_Closed SET Saldo_Awal=@SHU Where KodeAkun=@KodeAkun"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                CONN.Close()
                Throw
            End Try
            CONN.Close()
        End With
    End Sub
    Private Sub Tutup_Buku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        Tahun = Format(Date.Today, "yyyy")
        Bulan = 12

        ' The default range is 1 January to 31 December of the current year.
        Me.dtDari.Value = "1/1/" & Tahun
        Me.dtSampai.Value = New Date(CInt(Tahun), CInt(Bulan), 31)
        If Dari <> "" Then dtDari.Value = Dari
    End Sub
    Private Sub btnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProses.Click
        Try
            ' Only the path with Dari set asks for confirmation and shows a completion message.
            ' The other path runs straight away.
            If Dari <> "" Then
                Msg = MsgBox("Apakah anda yakin akan membatalkan tutup buku pada periode tersebut.?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If Msg = vbYes Then
                    Call Batal()
                    MsgBox("Proses Batal Tutup Buku Selesai", MsgBoxStyle.Information)
                End If
            Else
                Call Batal()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    Sub Batal()
        PB.Value = 0
        Me.Cursor = Cursors.WaitCursor
        ' The steps after the six table changes add only one more 10, so the bar reaches 70 before
        ' it is forced to 100.
        UPDATE_JURNAL_Head()
        PB.Value += 10
        UPDATE_JURNAL_Detail()
        PB.Value += 10
        DEELE_Detail_Closed()
        PB.Value += 10
        DELETE_Akun_Awal_Closed()
        PB.Value += 10
        COPY_NR()
        PB.Value += 10
        COPY_LR()
        PB.Value += 10
        SELECT_SHU_Awal()
        SUM_SHU()
        UPDATE_SHU()
        PB.Value += 10
        PB.Value = 100
        Me.Cursor = Cursors.Default
        If Dari <> "" Then Me.Close()
    End Sub
End Class
