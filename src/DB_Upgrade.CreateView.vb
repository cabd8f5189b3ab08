Imports System.Data.SqlClient

Partial Public Class DB_Upgrade
    Inherits Form

#Region "------------------------------------- VIEWS -------------------------------------"

    ''' <summary>
    ''' Drops and recreates each reporting view in a fixed order, one statement per call. Each step
    ''' sits in its own Try, so a failure in one step does not stop the next. A drop and its create
    ''' are not wrapped in a transaction. Errors whose message contains "already" are ignored, most
    ''' others are appended to FileName, and some drops pass over a missing view without a log entry.
    ''' Running the method again repeats every step.
    ''' </summary>
    Public Sub CREATE_VIEW()
        ' One command object serves every step. Each step sets both Connection and CommandText
        ' before executing, so keep that pair together when adding a view. A step that set only
        ' CommandText would run on whatever connection the previous step left on the command.
        Dim cmd As SqlCommand = New SqlCommand

        ' A step whose ReadAllText throws never reaches ExecuteNonQuery and leaves the command
        ' holding the previous step's text; that text is not run again, because every later step
        ' assigns CommandText before it executes.
        With cmd
            'VIEW UNTUK RPT TRANSAKSI BULANAN
            Try
                ' Drop and create are separate calls with no transaction around them. If the drop
                ' succeeds and the create below fails, the view is absent from the database until
                ' the script is corrected and the upgrade is run again. The only record of that
                ' failure is a line in the log.
                .Connection = CONN.Open
                ' DROP VIEW has no existence test here, so it raises an error on a database that
                ' never had this view. The Catch passes over that error so the create below
                ' still runs, and logs any other server error from the drop.
                .CommandText = "DROP VIEW [dbo].[TBJ_Max]"
                ' The row count from ExecuteNonQuery is discarded; a step counts as successful
                ' only because no exception was raised.
                .ExecuteNonQuery()
            Catch ex As Exception
                ' Only a SqlException whose Number is not 3701 is written to the log. An exception
                ' of any other type from this drop passes with no log line at all.
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    ' Drop and create failures write the same kind of entry, and it holds only the
                    ' exception message with no step name, so the message text is the only pointer
                    ' to the step that wrote it.
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                ' The connection is assigned inside the Try, so a failure from CONN.Open counts as
                ' a step error like any other. A drop logs it unless it is a missing view, and a
                ' create logs it. If the server cannot be reached, every create adds a log
                ' line and the method still runs to the end.
                .Connection = CONN.Open
                ' The path is built by plain concatenation, so SQLFile has to end with a path
                ' separator. For example, "D:\Views\" & "TBJ_Max.sql" gives
                ' "D:\Views\TBJ_Max.sql", but "D:\Views" gives "D:\ViewsTBJ_Max.sql". ReadAllText
                ' runs inside the Try, so a missing file is caught and logged like a SQL error,
                ' and the next view still runs.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Max.sql")
                ' The whole file goes to the server as one batch. GO lines are a client-tool
                ' separator and are not understood here. CREATE VIEW must be the first statement
                ' of its batch, so each file can hold only one view definition with no other
                ' statement before it.
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The test is a case-sensitive substring match on the message text. Any error
                ' whose message contains "already" is dropped, whatever caused it, and a server
                ' message worded in another language will not match and will be logged. If the
                ' name belongs to an object of another kind, the drop above fails and logs that
                ' failure, while this create's "already" error is hidden.
                If ex.Message.ToString.Contains("already") Then

                Else
                    ' Each entry is a line break, two spaces, a dash and then the message. A
                    ' message "X" appends Environment.NewLine & "  -X", so every entry starts on a
                    ' new line, including the first one in an empty file. AppendAllText creates
                    ' FileName if it is absent. An exception thrown here is outside this Try, so
                    ' an unwritable log path ends the method and skips every later view.
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            'VIEW UNTUK RPT CETAK BUKU
            Try
                ' Anggota_Daftar_Q is rebuilt here, ahead of Saham_Tahunan_Q and
                ' Anggota_Daftar_Q_Periodic; if either of those scripts reads this view, it meets
                ' the new definition.
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Anggota_Daftar_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' ReadAllText decodes the script as UTF-8 unless the file starts with a byte-order
                ' mark, so a script saved in another code page can arrive with its non-ASCII
                ' characters altered.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Anggota_Daftar_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                ' This test is separate from the 3701 test on the drop: if the drop failed for
                ' another reason, that failure is logged above, and the create then meets the
                ' existing view and is passed over here.
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Saham_Tahunan_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Saham_Tahunan_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            'VIEW UNTUK RPT CETAK BUKU PERIODIC
            Try
                ' Anggota_Daftar_Q_Periodic and the later Periodic_Anggota_Daftar_Q, read from a
                ' .VIW script, are two distinct names, and each has its own drop and script.
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Anggota_Daftar_Q_Periodic]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Anggota_Daftar_Q_Periodic.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            'VIEW UNTUK RPT JADWAL ANGSURAN
            Try
                ' Piutang_B_Perpanjang_Q is rebuilt early, long before
                ' Periodic_Piutang_B_Perpanjang_Q near the end; if that periodic script reads this
                ' view, it finds the definition made here.
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Perpanjang_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Perpanjang_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            'VIEW UNTUK RPT BUKU BESAR
            Try
                ' This drop's failure is logged unless the message contains "already". Dropping a
                ' view that does not exist fails with a message that does not say "already". On a
                ' database without this view, that adds a log line here even when the create below
                ' succeeds. The same holds for every other drop that carries this check instead of
                ' the missing-view test.
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Anuitas]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Anuitas.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            'VIEW UNTUK HI Per NASABAH
            Try
                .Connection = CONN.Open
                ' Every drop from here through TBB_Bunga_Bulanan, and the drop of
                ' Administrasi_Kredit_Q, uses the "already" test rather than the 3701 test.
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' TBS_Nasabah_Q is rebuilt from its own script, while Periodic_TBS_Nasabah_Q and
                ' Periodic_TBS_Nasabah_Q2 come later from separate files, so a change to one of
                ' these scripts does not reach the others.
                .CommandText = "DROP VIEW [dbo].[TBS_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' The four TBJ_Nasabah views are all dropped first, in the order Q, QB, QB1, QB2.
                ' Only then are they created, in the reverse order QB2, QB1, QB, Q. If a script in
                ' this group reads another view in the group, that view has to exist when the
                ' script runs. The reverse order provides this when each one reads the next one
                ' down the list. Keep drops and creates paired this way when adding a view to the
                ' chain.
                .CommandText = "DROP VIEW [dbo].[TBJ_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                ' If any view in this group were created WITH SCHEMABINDING over the next one, the
                ' server would refuse to drop the bound view while its binder exists. Dropping Q,
                ' then QB, QB1 and QB2 removes each possible binder before its target.
                .CommandText = "DROP VIEW [dbo].[TBJ_Nasabah_QB]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBJ_Nasabah_QB1]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBJ_Nasabah_QB2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If

            End Try
            ' Creation of the TBJ_Nasabah group starts here with QB2, the last one dropped above.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Nasabah_QB2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' CommandTimeout is never set, so each step runs under SqlCommand's default of 30
                ' seconds. A script that runs longer is cancelled with a SqlException and logged
                ' like any other failure.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Nasabah_QB1.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Nasabah_QB.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' No drop precedes this script. If the script is a plain CREATE and the view already
            ' exists, the create fails with an "already" error, which is ignored. The existing
            ' definition then stays, and edits to this file have no effect on that database.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Transaksi_Bulanan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' This create also runs with no drop before it, so the note on TBS_Transaksi_Bulanan
            ' applies here as well.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Anggota_Simpanan_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' No drop precedes this create either. On a database that already has the view, the
            ' outcome depends on whether the script only creates.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Users_Web_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' This is another create with no drop before it. An existing view of this name is left
            ' as it is if the script only creates.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Saldo_PI.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' TBS_Bunga_Bulanan1 is dropped and rebuilt before TBS_Bunga_Bulanan. If the second
            ' view reads the first, the first has to exist when the second's script runs, and
            ' doing the suffixed one first keeps that true.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_Bunga_Bulanan1]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' If this script fails, its drop has already removed the old view. The
                ' TBS_Bunga_Bulanan create below then also fails if it reads this view, and both
                ' messages go to the log.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Bunga_Bulanan1.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_Bunga_Bulanan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Bunga_Bulanan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' TBS_Sum_Transaksi is rebuilt here, before TBS_Max_Transaksi and TBS_Max further
                ' down; if those read it, they meet its new form.
                .CommandText = "DROP VIEW [dbo].[TBS_Sum_Transaksi]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Sum_Transaksi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' PIUTANG_B_Header_Q and Piutang_B_Header_CurrentMonth are rebuilt only near the
                ' end of the method. A script here that reads either of them sees the old
                ' definition, or finds the view absent on a first run.
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Header_Tahunan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Header_Tahunan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' This create has no matching drop. A view already present under this name is kept,
            ' and the resulting "already" error is ignored.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Anggota_Jasa_Tahunan_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Akun_Daftar_Q is rebuilt before Kls1 to Kls4, Klasifikasi_Detail and the
                ' rpt_Neraca views, so any of those that read it get the new definition.
                .CommandText = "DROP VIEW [dbo].[Akun_Daftar_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Akun_Daftar_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            ' PIUTANG_B_Tunggakan_Bln, _1 and _2 are each dropped and recreated in turn, starting
            ' with the base name. This is the opposite direction to the TBJ_Nasabah group above.
            ' When Bln is created, _1 and _2 are still in their old form, or absent on a first
            ' run. A script here can rely only on views earlier in this sequence being in their
            ' new form.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PIUTANG_B_Tunggakan_Bln]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PIUTANG_B_Tunggakan_Bln.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PIUTANG_B_Tunggakan_Bln_1]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PIUTANG_B_Tunggakan_Bln_1.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PIUTANG_B_Tunggakan_Bln_2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PIUTANG_B_Tunggakan_Bln_2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[KRK_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "KRK_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' KRK_Sum_Transaksi is created right after KRK_Nasabah_Q is rebuilt, but it is never
            ' dropped itself. If it already exists and the script only creates, its old definition
            ' stays.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "KRK_Sum_Transaksi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' The four TBB views run in the order Nasabah_Q, Sum_Transaksi, Transaksi_Bulanan,
                ' Bunga_Bulanan, and each is dropped and created before the next one is touched. A
                ' script in this list can rely on the new form only of the views before it.
                .CommandText = "DROP VIEW [dbo].[TBB_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBB_Sum_Transaksi]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Sum_Transaksi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Unlike TBS_Transaksi_Bulanan above, which has no drop, TBB_Transaksi_Bulanan is
                ' dropped first, so edits to its script take effect on every run.
                .CommandText = "DROP VIEW [dbo].[TBB_Transaksi_Bulanan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Transaksi_Bulanan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBB_Bunga_Bulanan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Bunga_Bulanan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' Of the .VIW scripts, only Periodic_Anggota_Daftar_Q has a drop before it, so it
                ' is the only one whose script changes reach a database that already has the view.
                .CommandText = "DROP VIEW [dbo].[Periodic_Anggota_Daftar_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' The extension here is .VIW, not .sql. The name and extension must match the file on
            ' disk, or ReadAllText fails and the step is logged.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Anggota_Daftar_Q.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            ' From here to Periodic_TBS_Nasabah_Q, the .VIW scripts run with no drop before them.
            ' On a database that already has these views, a create-only script hits an "already"
            ' error, which is ignored, and the old definitions stay.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_KRK_Sum_Transaksi.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Periodic_KRK_Sum_Transaksi is created just before this view, the reverse of the
                ' KRK_Nasabah_Q then KRK_Sum_Transaksi order above. On a first run, a periodic
                ' script here can rely only on periodic views created before it.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_KRK_Nasabah_Q.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Piutang_B_Sisa.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TB_Header_Sum.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBB_Sum_Transaksi.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBB_Nasabah_Q.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBJ_Bunga_Auto_Sum.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' QB comes before Q here, in the same direction as the creates of the TBJ_Nasabah
                ' group above.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBJ_Nasabah_QB.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBJ_Nasabah_Q.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' Periodic_TBS_Sum_Transaksi2 and Periodic_TBS_Nasabah_Q2 come later from .sql
                ' scripts, each with a drop, so they are refreshed on every run. This view and
                ' Periodic_TBS_Nasabah_Q are not refreshed once they exist.
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Transaksi.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Nasabah_Q.VIW")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Administrasi_Kredit_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Administrasi_Kredit_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' The drops from here through Kls4 pass over a missing view again, so a view that is
            ' missing at drop time leaves no log line.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_Max_Transaksi]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Max_Transaksi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            ' TBS_Max_Transaksi is rebuilt just before TBS_Max. If TBS_Max reads it, this order
            ' means the new definition is in place when TBS_Max is created.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_Max]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Max.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' Periodic_TBJ_Bunga_Auto_Sum is created earlier, among the .VIW steps. If its
                ' script reads this view, on a first run it meets no such view, and its failure is
                ' logged there.
                .CommandText = "DROP VIEW [dbo].[TBJ_Bunga_Auto_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBJ_Bunga_Auto_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try


            ' BB_Rekap_Q has no drop before it, so an existing view is kept and the "already"
            ' error is ignored.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "BB_Rekap_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' Each CEK_ view from here to CEK_TBB is dropped and rebuilt in turn. CEK_KRK
                ' comes before CEK_KRK_Trx, but CEK_TBJ_Trx comes before CEK_TBJ, so the base and
                ' _Trx views are not ordered alike in the two pairs.
                .CommandText = "DROP VIEW [dbo].[CEK_KRK]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_KRK.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_KRK_Trx]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_KRK_Trx.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_PBH]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_PBH.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_PBR]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_PBR.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_TBS]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_TBS.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_TBS_Duplicate]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_TBS_Duplicate.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_TBJ_Trx]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_TBJ_Trx.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_TBJ]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_TBJ.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[CEK_TBB]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "CEK_TBB.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' Piutang_B_Max, Piutang_B_Lunas, Piutang_B_SMS_All and Piutang_B_SMS_NotSend are
                ' rebuilt in that order. SMS_All is in its new form by the time the SMS_NotSend
                ' script runs.
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Max]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Max.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Lunas]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Lunas.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_SMS_All]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_SMS_All.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_SMS_NotSend]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_SMS_NotSend.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_SMS]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_SMS.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[rpt_A_Kas]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_A_Kas.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' Periodic views from this point on are read from .sql files, while the ones above use
            ' .VIW. Both extensions are in use in the script folder, and each name must match its
            ' file exactly.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Sum_Trx]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Trx.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Sum_Bunga]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Bunga.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Sum_Adm]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Adm.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Sum_Pajak]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Pajak.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Sum_Transaksi2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Sum_Transaksi2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Q2 is created after Periodic_TBS_Sum_Trx, _Sum_Bunga, _Sum_Adm, _Sum_Pajak and
                ' _Sum_Transaksi2, so any of them that it reads already has its new form.
                .CommandText = "DROP VIEW [dbo].[Periodic_TBS_Nasabah_Q2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_TBS_Nasabah_Q2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            ''''''''''''''''''''''''''''''
            ' Table Piutang Klasifikasi
            Try
                ' Kls1 to Kls4 are each rebuilt before Klasifikasi_Detail and the rpt_Neraca views
                ' that follow. Each create runs against whatever exists at that moment, so any of
                ' those later views that read the Kls views depend on this order.
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Kls1]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Kls1.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Kls2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Kls2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Kls3]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Kls3.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Kls4]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Kls4.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' The drops from here through rpt_LR_Sandi log their failures unless the message
            ' contains "already". See the note on Piutang_B_Anuitas about a first run without the
            ' view.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Klasifikasi_Detail]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Klasifikasi_Detail.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[rpt_Neraca_Vertical]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_Neraca_Vertical.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[rpt_Neraca_Sandi]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_Neraca_Sandi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[rpt_Neraca_LR]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_Neraca_LR.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[rpt_LR_Sandi]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_LR_Sandi.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' From here to the end of the method, every drop passes over a missing view and logs
            ' its other server errors, as every create logs its failures.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBB_Update_JT]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Update_JT.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' rpt_Neraca_Lajur runs after rpt_Neraca_Vertical, rpt_Neraca_Sandi, rpt_Neraca_LR
                ' and rpt_LR_Sandi, so any of them that it reads already has its new definition.
                .CommandText = "DROP VIEW [dbo].[rpt_Neraca_Lajur]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "rpt_Neraca_Lajur.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' The periodic Piutang_B views are rebuilt in the order Perpanjang_Q, Nasabah_Q,
                ' Tunggakan, followed by Piutang_B_Tunggakan. The periodic Tunggakan script
                ' therefore runs before the non-periodic one is rebuilt.
                .CommandText = "DROP VIEW [dbo].[Periodic_Piutang_B_Perpanjang_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Piutang_B_Perpanjang_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_Piutang_B_Nasabah_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Piutang_B_Nasabah_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_Piutang_B_Tunggakan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Piutang_B_Tunggakan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Piutang_B_Tunggakan is a separate name from the PIUTANG_B_Tunggakan_Bln group
                ' and from PIUTANG_B_Tunggakan_Android, and each is dropped and created by its own
                ' pair of steps.
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Tunggakan]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Tunggakan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' Periodic_Klasifikasi_Detail is rebuilt before Periodic_Klasifikasi_Sum and
            ' Periodic_Klasifikasi_NPL_Sum. Any of those that read it get the new form because of
            ' this order.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_Klasifikasi_Detail]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Klasifikasi_Detail.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_Klasifikasi_Sum]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Klasifikasi_Sum.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Periodic_Klasifikasi_NPL_Sum]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Periodic_Klasifikasi_NPL_Sum.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' TBS_Pembukaan_Bulanan is created with no drop before it, under the same rule as the
            ' other creates that have no matching drop.
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Pembukaan_Bulanan.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBS_Nasabah_Adm]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBS_Nasabah_Adm.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[TBB_Transaksi_Periodic_SelectedPeriod_SUM]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "TBB_Transaksi_Periodic_SelectedPeriod_SUM.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' This view is rebuilt after PIUTANG_B_Tunggakan_Bln, its _1 and _2, and
                ' Piutang_B_Tunggakan, so any of those it reads are already in their new form.
                .CommandText = "DROP VIEW [dbo].[PIUTANG_B_Tunggakan_Android]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PIUTANG_B_Tunggakan_Android.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            ' System_Settings is removed with DROP VIEW like the rest. This pair therefore
            ' refreshes it only while the name belongs to a view; see the note on the "already"
            ' test at the first create.
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[System_Settings]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "System_Settings.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

            Try
                .Connection = CONN.Open
                ' PIUTANG_B_Header_Q is rebuilt before Piutang_B_Header_CurrentMonth, two steps
                ' later, but after Piutang_B_Header_Tahunan near the top.
                .CommandText = "DROP VIEW [dbo].[PIUTANG_B_Header_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PIUTANG_B_Header_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Anggota_SHU]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Anggota_SHU.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Piutang_B_Header_CurrentMonth]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Piutang_B_Header_CurrentMonth.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PB_Multi_Payment_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PB_Multi_Payment_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' PB_Tagihan_Bln, _1 and _2 follow the base-first order of the
                ' PIUTANG_B_Tunggakan_Bln group. The base script runs while _1 and _2 still hold
                ' their old definitions, or are absent on a first run.
                .CommandText = "DROP VIEW [dbo].[PB_Tagihan_Bln]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PB_Tagihan_Bln.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PB_Tagihan_Bln_1]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PB_Tagihan_Bln_1.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[PB_Tagihan_Bln_2]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "PB_Tagihan_Bln_2.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                ' Aktiva_Daftar_Q is rebuilt just before Aktiva_Penyusutan_Q, the last pair in the
                ' method, so that script can read the new definition.
                .CommandText = "DROP VIEW [dbo].[Aktiva_Daftar_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Aktiva_Daftar_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                .Connection = CONN.Open
                .CommandText = "DROP VIEW [dbo].[Aktiva_Penyusutan_Q]"
                .ExecuteNonQuery()
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso DirectCast(ex, SqlException).Number <> 3701 Then
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try
            Try
                ' This is the last step. The method returns no result, so the log file is the only
                ' record of which views failed.
                .Connection = CONN.Open
                .CommandText = System.IO.File.ReadAllText(SQLFile & "Aktiva_Penyusutan_Q.sql")
                .ExecuteNonQuery()
            Catch ex As Exception
                If ex.Message.ToString.Contains("already") Then

                Else
                    System.IO.File.AppendAllText(FileName, String.Format("{0}{1}", System.Environment.NewLine, "  -" & ex.Message))
                End If
            End Try

        End With

    End Sub

#End Region

End Class
