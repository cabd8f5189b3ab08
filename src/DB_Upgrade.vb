' Runs a fixed, top-to-bottom series of T-SQL statements through SqlCommand to bring an existing
' SQL Server database up to the schema and reference rows the program works with. The statements
' add primary keys, add and retype columns, and reset several code tables. Each step sits in its
' own Try block and gets its connection from CONN.Open, so a failed step is recorded or ignored
' and the next step still runs. Most statements are guarded with COL_LENGTH or OBJECT_ID, so the
' whole method can run again on an upgraded database and only the missing parts take effect.
' Failures whose message contains "already" are dropped, and most others are appended to the file
' named by FileName. A few blocks also add to ErrorCount, one shows a message box, and some
' discard errors entirely.
Imports System.Data.SqlClient

Partial Public Class DB_Upgrade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' UPDATE_TABLE takes no arguments and returns nothing; all of its effect is on the database
    ''' reached through CONN and on the log file named by FileName. It never rethrows a database
    ''' error, so a caller sees a normal return even when every step fails. The only traces are new
    ''' log lines, a higher ErrorCount from the five blocks that count, or the message box from the
    ''' Piutang_B_Jenis step. Several later steps assume that keys and columns from earlier steps
    ''' already exist, so the order of the blocks matters.
    ''' </summary>
    Public Sub UPDATE_TABLE()

        ' The first block shows the pattern used for keys. OBJECT_ID returns NULL only while no
        ' object named PK_Anggota_Daftar exists. On a first run, NoAnggota is therefore made int
        ' NOT NULL, which a primary key column needs, and then the key is added. On a rerun the
        ' ALTER COLUMN is skipped, because SQL Server refuses to alter a column that belongs to a
        ' primary key. The ADD CONSTRAINT then fails with a message containing "already", which
        ' the Catch drops.
        Try
            ' A new SqlCommand is built in every block, so no command text carries over from one
            ' step to the next. The only thing the steps share is whatever CONN.Open returns.
            Dim myCommand As New SqlCommand
            With myCommand
                ' Whatever CONN.Open returns becomes the connection this command runs on, and the
                ' rest of the block needs it to be open. If CONN.Open throws, the Catch below
                ' handles that message like any SQL error, and the method goes on to the next
                ' block.
                .Connection = CONN.Open
                ' Converting the stored NoAnggota values to int fails if any row holds NULL or a
                ' value that is not a whole number in int range. That error is logged, and the ADD
                ' CONSTRAINT below is skipped on this run because the Try stops at its first
                ' exception.
                .CommandText = "IF OBJECT_ID('PK_Anggota_Daftar') IS NULL ALTER TABLE Anggota_Daftar ALTER COLUMN NoAnggota int NOT NULL"
                .ExecuteNonQuery()
                ' A primary key also needs every NoAnggota to be unique. A duplicate makes SQL
                ' Server stop building the index with a message that does not contain "already",
                ' so it is logged rather than dropped. CLUSTERED makes the key the table's
                ' physical row order, so the statement rewrites the whole table the first time it
                ' succeeds.
                .CommandText = "ALTER TABLE Anggota_Daftar  ADD CONSTRAINT PK_Anggota_Daftar PRIMARY KEY CLUSTERED (NoAnggota)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ' The check is a case-sensitive substring search on the server's message text.
            ' Messages saying that a table already has a primary key, or that an object with that
            ' name already exists, are taken to mean the step ran before, and nothing is recorded.
            ' Every other message is logged, including a missing table, a NULL in a key column or
            ' a failed type conversion.
            If ex.Message.ToString.Contains("already") Then
            Else
                ' Each logged failure adds a newline, two spaces, a dash and the message to the
                ' end of the file, and AppendAllText creates the file if it is missing. The step
                ' that failed is not named, so only the wording of the message tells steps apart.
                ' If writing the file throws, that exception leaves this Catch and ends
                ' UPDATE_TABLE, and every later step is skipped.
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' NoTrx becomes text of at most 50 characters. A stored value longer than 50 makes
                ' SQL Server reject the change with a truncation error, which is logged, and the
                ' key below is not added on this run.
                .CommandText = "IF OBJECT_ID('PK_Anggota_Simpanan') IS NULL ALTER TABLE Anggota_Simpanan ALTER COLUMN NoTrx nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE Anggota_Simpanan  ADD CONSTRAINT PK_Anggota_Simpanan PRIMARY KEY CLUSTERED (NoTrx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Kode is narrowed to two characters here. Any existing code of three or more
                ' characters stops the conversion with a truncation error, and
                ' PK_Anggota_Simpanan_Jenis stays absent until that data is shortened.
                .CommandText = "IF OBJECT_ID('PK_Anggota_Simpanan_Jenis') IS NULL ALTER TABLE Anggota_Simpanan_Jenis ALTER COLUMN Kode nvarchar(2) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE Anggota_Simpanan_Jenis  ADD CONSTRAINT PK_Anggota_Simpanan_Jenis PRIMARY KEY CLUSTERED (Kode)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' numeric(18, 0) holds whole numbers of up to 18 digits. If two rows hold the same
                ' value once converted, the key is refused with a duplicate message, which is
                ' logged.
                .CommandText = "IF OBJECT_ID('PK_Klasifikasi') IS NULL ALTER TABLE Klasifikasi ALTER COLUMN Klasifikasi_ID numeric(18, 0) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE Klasifikasi  ADD CONSTRAINT PK_Klasifikasi PRIMARY KEY CLUSTERED (Klasifikasi_ID)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' No ALTER COLUMN comes before this key, so it relies on No_Trx already being NOT
                ' NULL and free of duplicates. A later step changes this column to nvarchar(50)
                ' NOT NULL only while this key is absent.
                .CommandText = "ALTER TABLE PIUTANG_B_Header  ADD CONSTRAINT PK_PIUTANG_B_Header PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The later Piutang_B_Jenis steps insert the codes '3' and '4', which fit this
                ' five-character Kode. Those steps spell the table name with different letter
                ' case, and they reach this same table only under a case-insensitive database
                ' collation.
                .CommandText = "IF OBJECT_ID('PK_PIUTANG_B_Jenis') IS NULL ALTER TABLE PIUTANG_B_Jenis ALTER COLUMN Kode nvarchar(5) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE PIUTANG_B_Jenis  ADD CONSTRAINT PK_PIUTANG_B_Jenis PRIMARY KEY CLUSTERED (Kode)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' No type change comes first here, so the key is added only if No_Trx is already
                ' NOT NULL and unique. Suppose No_Trx is nullable on a first run: this step fails
                ' and is logged, and the No_Trx retyping near the end then makes the column
                ' nvarchar(50) NOT NULL, because PK_PIUTANG_B_Kurang is still absent. On the next
                ' run this step succeeds, so such a table needs two runs to get its key.
                .CommandText = "ALTER TABLE PIUTANG_B_Kurang  ADD CONSTRAINT PK_PIUTANG_B_Kurang PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' No_Rek is limited to 12 characters. Longer stored account values stop the
                ' conversion, and the key is not added.
                .CommandText = "IF OBJECT_ID('PK_PIUTANG_B_Nasabah') IS NULL ALTER TABLE PIUTANG_B_Nasabah ALTER COLUMN No_Rek nvarchar(12) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE PIUTANG_B_Nasabah  ADD CONSTRAINT PK_PIUTANG_B_Nasabah PRIMARY KEY CLUSTERED (No_Rek)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This relies on No_Trx already being NOT NULL and unique. A later step changes
                ' this column's type only while this key is absent.
                .CommandText = "ALTER TABLE TB_Header  ADD CONSTRAINT PK_TB_Header PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' nvarchar(255) gives a key of up to 510 bytes, which is within SQL Server's
                ' 900-byte limit for a clustered index key.
                .CommandText = "IF OBJECT_ID('PK_TBJ_Nasabah') IS NULL ALTER TABLE TBJ_Nasabah ALTER COLUMN No_Rek nvarchar(255) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBJ_Nasabah  ADD CONSTRAINT PK_TBJ_Nasabah PRIMARY KEY CLUSTERED (No_Rek)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBJ_Transaksi follows the same two-run path as the other No_Trx keys. Once this
                ' key exists, the later guarded retype of TBJ_Transaksi.No_Trx is skipped for
                ' good, and the column keeps the type it had when the key was created.
                .CommandText = "ALTER TABLE TBJ_Transaksi  ADD CONSTRAINT PK_TBJ_Transaksi PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBLNasabah.No_ID becomes NOT NULL text of up to 12 characters before its key is
                ' added. Later steps in this method add many columns to this table but never touch
                ' No_ID again.
                .CommandText = "IF OBJECT_ID('PK_TBLNasabah') IS NULL ALTER TABLE TBLNasabah ALTER COLUMN No_ID nvarchar(12) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBLNasabah  ADD CONSTRAINT PK_TBLNasabah PRIMARY KEY CLUSTERED (No_ID)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBS_Jenis_Trx gets its key on Kode here. The later reset of this table inserts
                ' only four-character codes, which fit the five-character width.
                .CommandText = "IF OBJECT_ID('PK_TBS_Jenis_Trx') IS NULL ALTER TABLE TBS_Jenis_Trx ALTER COLUMN Kode nvarchar(5) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBS_Jenis_Trx  ADD CONSTRAINT PK_TBS_Jenis_Trx PRIMARY KEY CLUSTERED (Kode)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' No_Rek on TBS_Nasabah is widened or narrowed to 255 characters and made NOT NULL
                ' before the key. A NULL account value makes the conversion fail and is logged.
                .CommandText = "IF OBJECT_ID('PK_TBS_Nasabah') IS NULL ALTER TABLE TBS_Nasabah ALTER COLUMN No_Rek nvarchar(255) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBS_Nasabah  ADD CONSTRAINT PK_TBS_Nasabah PRIMARY KEY CLUSTERED (No_Rek)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' From here on, most blocks add columns. COL_LENGTH returns NULL when the column
                ' is missing or the whole table is missing, so the ADD runs only when needed. If
                ' the table itself does not exist, the ADD then fails with a not-found message,
                ' which is logged. A nullable column added with no default leaves NULL in every
                ' existing row.
                .CommandText = "IF COL_LENGTH('System', 'Port_SMS') IS NULL ALTER TABLE System ADD [Port_SMS] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' A NOT NULL column can be added to a table that already has rows only because a
                ' DEFAULT is given. SQL Server writes the literal into every existing row and
                ' attaches a default constraint with a system-generated name, which also applies
                ' to later inserts that leave the column out. The literal is exactly ten
                ' characters long, the full width of nvarchar(10).
                .CommandText = "IF COL_LENGTH('Settings', 'TBB') IS NULL ALTER TABLE Settings ADD [TBB] nvarchar(10) NOT NULL Default('2211011001')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Bunga_TBB and the Bunga_Giro column added further down get the same default
                ' literal, so both start with equal values in every existing Settings row.
                .CommandText = "IF COL_LENGTH('Settings', 'Bunga_TBB') IS NULL ALTER TABLE Settings ADD [Bunga_TBB] nvarchar(10) NOT NULL Default('5511011001')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' PRK, Bunga_PRK and Denda_PRK each get their own ten-character literal, and it is
                ' written only when the column is first created. After that, later runs leave
                ' whatever values the rows hold.
                .CommandText = "IF COL_LENGTH('Settings', 'PRK') IS NULL ALTER TABLE Settings ADD [PRK] nvarchar(10) NOT NULL Default('1111031001')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Settings', 'Bunga_PRK') IS NULL ALTER TABLE Settings ADD [Bunga_PRK] nvarchar(10) NOT NULL Default('4411011001')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Settings', 'Denda_PRK') IS NULL ALTER TABLE Settings ADD [Denda_PRK] nvarchar(10) NOT NULL Default('4411011002')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Settings', 'Bunga_Giro') IS NULL ALTER TABLE Settings ADD [Bunga_Giro] nvarchar(10) NOT NULL Default('5511011001')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Pajak_Bunga is added as nullable with no default. Existing Settings rows hold
                ' NULL here until something writes a value, unlike the NOT NULL settings above.
                .CommandText = "IF COL_LENGTH('Settings', 'Pajak_Bunga') IS NULL ALTER TABLE Settings ADD [Pajak_Bunga] nvarchar(10) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Existing My_Setting rows get 100 here, stored as a whole number because the
                ' scale is 0.
                .CommandText = "IF COL_LENGTH('My_Setting', 'Pembulatan') IS NULL ALTER TABLE My_Setting ADD [Pembulatan] Numeric(18,0) NOT NULL Default(100)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Existing rows get the text 'Bulanan'. The column is 50 characters wide, so other
                ' values of that length can be stored later.
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBBPerhitunganBunga') IS NULL ALTER TABLE My_Setting ADD [TBBPerhitunganBunga] nvarchar(50) NOT NULL Default('Bulanan')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' A bit column defaulting to 1 gives every existing My_Setting row the value 1.
                ' The SMS flag below defaults to 0 instead.
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBBPembulatan') IS NULL ALTER TABLE My_Setting ADD [TBBPembulatan] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'SMS') IS NULL ALTER TABLE My_Setting ADD [SMS] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBS_Pajak_Min starts at 1000 as a whole number. The TBS_Pajak and TBJ_Pajak
                ' columns below keep two decimals and start at 0, stored as 0.00.
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBS_Pajak_Min') IS NULL ALTER TABLE My_Setting ADD [TBS_Pajak_Min] numeric(18, 0) NOT NULL Default(1000)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBS_Pajak') IS NULL ALTER TABLE My_Setting ADD [TBS_Pajak] numeric(18, 2) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('My_Setting', 'TBJ_Pajak') IS NULL ALTER TABLE My_Setting ADD [TBJ_Pajak] numeric(18, 2) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Kredit and Simpanan on TBL_Pengurus both start as 'No Name' in existing rows.
                ' They are NOT NULL, so later inserts that leave them out also get that text.
                .CommandText = "IF COL_LENGTH('TBL_Pengurus', 'Kredit') IS NULL ALTER TABLE TBL_Pengurus ADD [Kredit] nvarchar(100) NOT NULL Default('No Name')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBL_Pengurus', 'Simpanan') IS NULL ALTER TABLE TBL_Pengurus ADD [Simpanan] nvarchar(100) NOT NULL Default('No Name')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Every flag added to Hak_Akses in this run is bit NOT NULL with default 1, so
                ' each existing Hak_Akses row starts with all of them set. The flags added to
                ' Users_Web further down default to 0 instead.
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'KRK') IS NULL ALTER TABLE Hak_Akses ADD [KRK] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'KRK_Transaksi') IS NULL ALTER TABLE Hak_Akses ADD [KRK_Transaksi] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'KRK_Bunga') IS NULL ALTER TABLE Hak_Akses ADD [KRK_Bunga] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'KRK_Pindah') IS NULL ALTER TABLE Hak_Akses ADD [KRK_Pindah] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'KRK_Perpanjang') IS NULL ALTER TABLE Hak_Akses ADD [KRK_Perpanjang] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'LKRK') IS NULL ALTER TABLE Hak_Akses ADD [LKRK] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This TBB column belongs to Hak_Akses and is a bit. It is separate from the TBB
                ' text column added to Settings earlier, and the two are guarded independently.
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'TBB') IS NULL ALTER TABLE Hak_Akses ADD [TBB] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'TBB_Transaksi') IS NULL ALTER TABLE Hak_Akses ADD [TBB_Transaksi] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'TBB_Bunga') IS NULL ALTER TABLE Hak_Akses ADD [TBB_Bunga] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'TBB_Pindah') IS NULL ALTER TABLE Hak_Akses ADD [TBB_Pindah] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'LTBB') IS NULL ALTER TABLE Hak_Akses ADD [LTBB] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' KRK_Nasabah.No_Rek is not retyped anywhere in this method. If that column allows
                ' NULL or holds duplicates, this step fails and is logged again on every run,
                ' because nothing else changes the data it depends on.
                .CommandText = "ALTER TABLE KRK_Nasabah  ADD CONSTRAINT PK_KRK_Nasabah PRIMARY KEY CLUSTERED (No_Rek)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The later reset of KRK_Jenis_Trx deletes every row before inserting ten distinct
                ' codes, so once this key exists those inserts do not collide with it.
                .CommandText = "ALTER TABLE KRK_Jenis_Trx  ADD CONSTRAINT PK_KRK_Jenis_Trx PRIMARY KEY CLUSTERED (Kode)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This relies on No_Trx already being NOT NULL and unique. A later step changes
                ' the column's type only while this key is absent.
                .CommandText = "ALTER TABLE KRK_Perpanjang  ADD CONSTRAINT PK_KRK_Perpanjang PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "ALTER TABLE KRK_Transaksi  ADD CONSTRAINT PK_KRK_Transaksi PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBB_Nasabah.No_Rek, like KRK_Nasabah.No_Rek, has no type change before its key.
                ' The key succeeds only on data that is already non-null and unique.
                .CommandText = "ALTER TABLE TBB_Nasabah  ADD CONSTRAINT PK_TBB_Nasabah PRIMARY KEY CLUSTERED (No_Rek)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBB_Jenis_Trx gets a key on Kode with no prior retyping. A duplicate or NULL
                ' Kode leaves it failing, and logged, on each run.
                .CommandText = "ALTER TABLE TBB_Jenis_Trx  ADD CONSTRAINT PK_TBB_Jenis_Trx PRIMARY KEY CLUSTERED (Kode)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This relies on No_Trx being NOT NULL and unique. A later step sets this
                ' column to nvarchar(50) NOT NULL only while this key is absent.
                .CommandText = "ALTER TABLE TBB_Transaksi  ADD CONSTRAINT PK_TBB_Transaksi PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This has no guard, so it runs on every call. Widening to 200 characters always
                ' fits existing data, but text longer than 200 would make the change fail with a
                ' truncation error. Because no NULL or NOT NULL is given, SQL Server makes the
                ' column nullable under default session settings.
                .CommandText = "ALTER TABLE _Temp_TBLNasabah ALTER COLUMN [Pekerjaan] nvarchar(200)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBLNasabah.Pekerjaan gets the same declaration as _Temp_TBLNasabah.Pekerjaan
                ' just above, so both tables end with the same width and nullability.
                .CommandText = "ALTER TABLE TBLNasabah ALTER COLUMN [Pekerjaan] nvarchar(200)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The reset first removes every row, then inserts 13 fixed rows, one statement
                ' each. No transaction wraps them, so if an INSERT fails, the table keeps only the
                ' rows inserted before it, and the failure is logged. The next run starts again
                ' from the DELETE, which also stops reruns from hitting PK_TBS_Jenis_Trx with
                ' codes that already exist.
                .CommandText = "DELETE FROM TBS_Jenis_Trx"
                .ExecuteNonQuery()

                ' VALUES is given without a column list, so each row must supply exactly as many
                ' values as the table has columns, in column order. If TBS_Jenis_Trx gains a
                ' column, every INSERT here fails, and after the DELETE the table is left empty.
                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('1001','Setoran','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('1002','Pemindahan Saldo','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('1003','Transfer In','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('2001','Penarikan','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('2002','Penutupan','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('2003','Auto Debet','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('2004','Transfer','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('2005','Trasnfer Antar Bank','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('3001','Bunga Deposito','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('4001','Bunga','Kredit')"
                .ExecuteNonQuery()


                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('4002','Administrasi','Debet')"
                .ExecuteNonQuery()


                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('4003','Pajak Bunga','Debet')"
                .ExecuteNonQuery()


                ' This is the last of the 13 rows. Codes run in groups by their leading digit, and
                ' each row's third value is either 'Kredit' or 'Debet'.
                .CommandText = "INSERT INTO TBS_Jenis_Trx VALUES('5001','E-Comerce','Debet')"
                .ExecuteNonQuery()

            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Each Jurnal table gets its own block, so a failed conversion on one table does
                ' not stop the others. The change runs on every call. It fails if a stored No_Trx
                ' is not a whole number in bigint range, or if the column is part of an index or
                ' key, and then it is logged. With no nullability given, the column ends up
                ' nullable.
                .CommandText = "ALTER TABLE Jurnal_Closed ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "ALTER TABLE Jurnal_Detail ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Jurnal_Detail_Temp is retyped in the same way as Jurnal_Detail, so values can
                ' move between them without conversion errors.
                .CommandText = "ALTER TABLE Jurnal_Detail_Temp ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "ALTER TABLE Jurnal_Head ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "ALTER TABLE Jurnal_PA ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "ALTER TABLE Jurnal_PI ALTER COLUMN [No_Trx] bigint"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBS_Transaksi.No_Trx is retyped only further down and only while this key is
                ' absent. A first run on a nullable column logs a failure here, the retype then
                ' makes the column NOT NULL, and the second run adds the key.
                .CommandText = "ALTER TABLE TBS_Transaksi  ADD CONSTRAINT PK_TBS_Transaksi PRIMARY KEY CLUSTERED (No_Trx)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TBLNasabah and _Temp_TBLNasabah both get Wil as nullable nvarchar(50), so
                ' existing rows in both tables hold NULL.
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'Wil') IS NULL ALTER TABLE TBLNasabah ADD [Wil] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('_Temp_TBLNasabah', 'Wil') IS NULL ALTER TABLE _Temp_TBLNasabah ADD [Wil] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This creates Kolektor on _Temp_PIUTANG_B_Nasabah. The same guarded statement
                ' appears again below, and because COL_LENGTH then finds the column, that second
                ' run has no effect.
                .CommandText = "IF COL_LENGTH('_Temp_PIUTANG_B_Nasabah', 'Kolektor') IS NULL ALTER TABLE _Temp_PIUTANG_B_Nasabah ADD [Kolektor] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Sektor') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Sektor] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Alokasi') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Alokasi] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Once Kolektor has been added above, COL_LENGTH returns its length, and this
                ' guarded ADD does nothing on this call or any later one.
                .CommandText = "IF COL_LENGTH('_Temp_PIUTANG_B_Nasabah', 'Kolektor') IS NULL ALTER TABLE _Temp_PIUTANG_B_Nasabah ADD [Kolektor] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Auto_Perpanjang is added as a nullable bit, so existing TBJ_Nasabah rows start
                ' as NULL. Two later blocks then set those NULLs to 1 and change the column to
                ' int. Each step has its own Try, so each later step still runs if an earlier one
                ' fails.
                .CommandText = "IF COL_LENGTH('TBJ_Nasabah', 'Auto_Perpanjang') IS NULL ALTER TABLE TBJ_Nasabah ADD [Auto_Perpanjang] bit"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('_Temp_TBJ_Nasabah', 'Auto_Perpanjang') IS NULL ALTER TABLE _Temp_TBJ_Nasabah ADD [Auto_Perpanjang] bit"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This runs on every call. Any row that later holds a NULL Auto_Perpanjang is set
                ' to 1 on the next run, whether the column is still bit or already int.
                .CommandText = "UPDATE TBJ_Nasabah SET Auto_Perpanjang=1 WHERE Auto_Perpanjang IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Bit values 0 and 1 convert to the int values 0 and 1, so no data changes
                ' meaning. On later runs the column is already int, and the statement repeats the
                ' same declaration. Only TBJ_Nasabah is retyped; _Temp_TBJ_Nasabah keeps the bit
                ' column added above.
                .CommandText = "ALTER TABLE TBJ_Nasabah ALTER COLUMN [Auto_Perpanjang] int"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Notaris and Asuransi are NOT NULL with two decimals, so every existing
                ' PIUTANG_B_Nasabah row gets 0.00 for each of them.
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Notaris') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Notaris] numeric(18, 2) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Asuransi') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Asuransi] numeric(18, 2) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' KRK_Nasabah gets the same two amount columns with the same declarations as
                ' PIUTANG_B_Nasabah above.
                .CommandText = "IF COL_LENGTH('KRK_Nasabah', 'Notaris') IS NULL ALTER TABLE KRK_Nasabah ADD [Notaris] numeric(18, 2) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Nasabah', 'Asuransi') IS NULL ALTER TABLE KRK_Nasabah ADD [Asuransi] numeric(18, 2) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Materai is NOT NULL with a ten-character default literal. The Notaris and
                ' Asuransi columns added to Settings next are nullable and start as NULL.
                .CommandText = "IF COL_LENGTH('Settings', 'Materai') IS NULL ALTER TABLE Settings ADD [Materai] nvarchar(10) NOT NULL Default('4411021004')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Settings', 'Notaris') IS NULL ALTER TABLE Settings ADD [Notaris] nvarchar(10) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Settings', 'Asuransi') IS NULL ALTER TABLE Settings ADD [Asuransi] nvarchar(10) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Every flag added to Users_Web is bit NOT NULL with default 0, so existing rows
                ' start with the flag cleared. This is the opposite of the Hak_Akses flags above.
                .CommandText = "IF COL_LENGTH('Users_Web', 'PB_Transaksi') IS NULL ALTER TABLE Users_Web ADD [PB_Transaksi] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'KRK_Transaksi') IS NULL ALTER TABLE Users_Web ADD [KRK_Transaksi] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'TBB_Transaksi') IS NULL ALTER TABLE Users_Web ADD [TBB_Transaksi] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'TBS_Transaksi') IS NULL ALTER TABLE Users_Web ADD [TBS_Transaksi] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'TBS_Register') IS NULL ALTER TABLE Users_Web ADD [TBS_Register] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'TBB_Register') IS NULL ALTER TABLE Users_Web ADD [TBB_Register] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'PB_Register') IS NULL ALTER TABLE Users_Web ADD [PB_Register] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Users_Web', 'Jurnal_Trx') IS NULL ALTER TABLE Users_Web ADD [Jurnal_Trx] bit NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Kas_ID is added as nullable nvarchar(50) to a long run of tables, mostly in base
                ' and _Periodic pairs, so existing rows everywhere hold NULL.
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Header', 'Kas_ID') IS NULL ALTER TABLE PIUTANG_B_Header ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Header_Periodic', 'Kas_ID') IS NULL ALTER TABLE PIUTANG_B_Header_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Kas_ID') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' T_Bunga, T_Denda and T_Lalu are nullable two-decimal amounts, so existing
                ' PIUTANG_B_Perpanjang rows hold NULL rather than 0 for each.
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Perpanjang', 'T_Bunga') IS NULL ALTER TABLE PIUTANG_B_Perpanjang ADD [T_Bunga] Numeric(18,2) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Perpanjang', 'T_Denda') IS NULL ALTER TABLE PIUTANG_B_Perpanjang ADD [T_Denda] Numeric(18,2) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Perpanjang', 'T_Lalu') IS NULL ALTER TABLE PIUTANG_B_Perpanjang ADD [T_Lalu] Numeric(18,2) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Perpanjang', 'Kas_ID') IS NULL ALTER TABLE PIUTANG_B_Perpanjang ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Transaksi', 'Kas_ID') IS NULL ALTER TABLE KRK_Transaksi ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Transaksi_Periodic', 'Kas_ID') IS NULL ALTER TABLE KRK_Transaksi_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Nasabah', 'Kas_ID') IS NULL ALTER TABLE KRK_Nasabah ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Perpanjang', 'Kas_ID') IS NULL ALTER TABLE KRK_Perpanjang ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('KRK_Perpanjang_Periodic', 'Kas_ID') IS NULL ALTER TABLE KRK_Perpanjang_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' KRK_Transaksi.Kas_ID was already added a few blocks above, so COL_LENGTH is not
                ' NULL by now and this statement does nothing.
                .CommandText = "IF COL_LENGTH('KRK_Transaksi', 'Kas_ID') IS NULL ALTER TABLE KRK_Transaksi ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBS_Transaksi', 'Kas_ID') IS NULL ALTER TABLE TBS_Transaksi ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBS_Transaksi_Periodic', 'Kas_ID') IS NULL ALTER TABLE TBS_Transaksi_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBB_Transaksi', 'Kas_ID') IS NULL ALTER TABLE TBB_Transaksi ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBB_Transaksi_Periodic', 'Kas_ID') IS NULL ALTER TABLE TBB_Transaksi_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBJ_Nasabah', 'Kas_ID') IS NULL ALTER TABLE TBJ_Nasabah ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBJ_Transaksi', 'Kas_ID') IS NULL ALTER TABLE TBJ_Transaksi ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBJ_Transaksi_Periodic', 'Kas_ID') IS NULL ALTER TABLE TBJ_Transaksi_Periodic ADD [Kas_ID] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Kode is compared with an unquoted 3, so SQL Server converts each row's Kode to
                ' int for the comparison. A Kode that cannot convert makes the DELETE fail. The
                ' later step for code '4' compares as text instead. Deleting before inserting
                ' keeps reruns from colliding with PK_PIUTANG_B_Jenis.
                .CommandText = "DELETE FROM Piutang_B_Jenis WHERE Kode=3"
                .ExecuteNonQuery()
                ' The two values must match the table's column count and order, because no column
                ' list is given.
                .CommandText = "INSERT INTO Piutang_B_Jenis VALUES('3','Anuitas')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ' This block alone reports through a critical message box instead of the log.
            ' GetCurrentMethod.Name gives "UPDATE_TABLE", so the box shows the method name and the
            ' server message. The "already" filter is not applied here. The box is modal, so the
            ' upgrade pauses until the user closes it and then continues with the next block.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' KRK_Jenis_Trx is cleared and refilled with ten fixed rows on every run. The
                ' rules of the TBS_Jenis_Trx reset apply here too: there is no transaction, and a
                ' failed insert leaves a partial table until the next run.
                .CommandText = "DELETE FROM KRK_Jenis_Trx"
                .ExecuteNonQuery()

                ' Each VALUES row supplies a code, a name and either 'Kredit' or 'Debet'. With no
                ' column list, the table must have exactly those three columns in that order.
                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('1000','Pembukaan','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('1001','Setoran','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('1002','Pemindahan Saldo','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('2001','Realisasi','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('2002','Penutupan','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('4001','Bunga RC','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('4002','Administrasi RC','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('4003','Adm Perpanjangan','Debet')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('5001','Bunga Giro','Kredit')"
                .ExecuteNonQuery()

                .CommandText = "INSERT INTO KRK_Jenis_Trx VALUES('5002','Pajak Bunga Giro','Debet')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Jenis is NOT NULL, so every existing Anggota_Daftar row gets 'Perorangan', and
                ' later inserts that leave the column out get the same value.
                .CommandText = "IF COL_LENGTH('Anggota_Daftar', 'Jenis') IS NULL ALTER TABLE Anggota_Daftar ADD [Jenis] nvarchar(50) NOT NULL DEFAULT('Perorangan')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TTD uses the image type and allows NULL, so existing TBS_Nasabah rows have no
                ' value.
                .CommandText = "IF COL_LENGTH('TBS_Nasabah', 'TTD') IS NULL ALTER TABLE TBS_Nasabah ADD [TTD] Image NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ' ErrorCount goes up before the "already" test, so it counts every failure in this
            ' block, including ones that are not written to the log. Only five blocks in this
            ' method change ErrorCount.
            ErrorCount += 1
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBS_Transaksi', 'Kolektor') IS NULL ALTER TABLE TBS_Transaksi ADD [Kolektor] nvarchar(50) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ' Kolektor on TBS_Transaksi is nullable text, and existing transactions hold NULL. A
            ' failure here is both counted and logged, unless the message contains "already".
            ErrorCount += 1
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This runs on every call, before the widening to nvarchar(320) further down. Once
                ' Content is 320 wide, this narrowing succeeds only if no stored Content is longer
                ' than 160 characters. Otherwise SQL Server rejects it with a truncation error,
                ' which is logged, and the column stays at 320.
                .CommandText = "ALTER TABLE SMS ALTER COLUMN Content nvarchar(160)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' A_Kas is a nullable int and Sandi below is nullable nvarchar(10), so existing
                ' Akun_Daftar rows get NULL in both. A failure in either block raises ErrorCount.
                .CommandText = "IF COL_LENGTH('Akun_Daftar', 'A_Kas') IS NULL ALTER TABLE Akun_Daftar ADD [A_Kas] int NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ErrorCount += 1
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Akun_Daftar', 'Sandi') IS NULL ALTER TABLE Akun_Daftar ADD [Sandi] nvarchar(10) NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ErrorCount += 1
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Pajak is added to both TBJ_Bunga_Auto and TBJ_Bunga_Auto_Periodic as a nullable
                ' two-decimal amount, with no fill step afterwards.
                .CommandText = "IF COL_LENGTH('TBJ_Bunga_Auto', 'Pajak') IS NULL ALTER TABLE TBJ_Bunga_Auto ADD [Pajak] numeric(18,2)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBJ_Bunga_Auto_Periodic', 'Pajak') IS NULL ALTER TABLE TBJ_Bunga_Auto_Periodic ADD [Pajak] numeric(18,2)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Tahunan is NOT NULL with default 0, so every existing TBJ_Nasabah row gets 0
                ' without a separate UPDATE.
                .CommandText = "IF COL_LENGTH('TBJ_Nasabah', 'Tahunan') IS NULL ALTER TABLE TBJ_Nasabah ADD [Tahunan] int NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Here Kode is compared with the quoted '4', so the match is on text and no
                ' conversion happens. Unlike the code-3 step, failures here go to the log file.
                .CommandText = "DELETE FROM Piutang_B_Jenis WHERE Kode='4'"
                .ExecuteNonQuery()
                .CommandText = "INSERT INTO Piutang_B_Jenis VALUES('4','Harian')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This brings Content back to 320 characters on every run, after the narrowing
                ' above. Whether that narrowing succeeded or failed, the column is 320 wide when
                ' this step succeeds.
                .CommandText = "ALTER TABLE SMS ALTER COLUMN [Content] nvarchar(320)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Naik is added to six report tables, each in its own block, as a nullable whole
                ' number, so a missing table affects only its own step.
                .CommandText = "IF COL_LENGTH('R_AKB', 'Naik') IS NULL ALTER TABLE R_AKB ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('R_AKB1', 'Naik') IS NULL ALTER TABLE R_AKB1 ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('R_AKB2', 'Naik') IS NULL ALTER TABLE R_AKB2 ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('R_AKT', 'Naik') IS NULL ALTER TABLE R_AKT ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('R_AKT1', 'Naik') IS NULL ALTER TABLE R_AKT1 ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('R_AKT2', 'Naik') IS NULL ALTER TABLE R_AKT2 ADD [Naik] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Any failure here is counted and logged. Existing rows get 0.
                .CommandText = "IF COL_LENGTH('TBB_Nasabah', 'Bunga_B1') IS NULL ALTER TABLE TBB_Nasabah ADD [Bunga_B1] bit  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ErrorCount += 1
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This Catch is empty, so any failure, including a missing Anggota_SHU_Pembagian
                ' table, leaves no log line and no count. On success, existing rows get 0.
                .CommandText = "IF COL_LENGTH('Anggota_SHU_Pembagian', 'PPH') IS NULL ALTER TABLE Anggota_SHU_Pembagian ADD [PPH] numeric(18,0)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Password starts as nvarchar(255). A later step narrows it to 200 characters on
                ' every run.
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'Password') IS NULL ALTER TABLE TBLNasabah ADD [Password] nvarchar(255)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The next several blocks also have empty Catch blocks. Their outcome can be seen
                ' only by inspecting the database afterwards.
                .CommandText = "IF COL_LENGTH('TBS_Nasabah', 'Adm') IS NULL ALTER TABLE TBS_Nasabah ADD [Adm] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBS_Nasabah_Q_T', 'Adm') IS NULL ALTER TABLE TBS_Nasabah_Q_T ADD [Adm] bit NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Adm on _Temp_TBS_Nasabah is declared int, while the Adm column on TBS_Nasabah
                ' and TBS_Nasabah_Q_T is bit. Each existing row gets 1 in all three tables.
                .CommandText = "IF COL_LENGTH('_Temp_TBS_Nasabah', 'Adm') IS NULL ALTER TABLE _Temp_TBS_Nasabah ADD [Adm] int NOT NULL Default(1)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Jenis and Pengendapan are added as nullable with no default to both TBS_Nasabah
                ' and _Temp_TBS_Nasabah, so existing rows hold NULL.
                .CommandText = "IF COL_LENGTH('TBS_Nasabah', 'Jenis') IS NULL ALTER TABLE TBS_Nasabah ADD [Jenis] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('_Temp_TBS_Nasabah', 'Jenis') IS NULL ALTER TABLE _Temp_TBS_Nasabah ADD [Jenis] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBS_Nasabah', 'Pengendapan') IS NULL ALTER TABLE TBS_Nasabah ADD [Pengendapan] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('_Temp_TBS_Nasabah', 'Pengendapan') IS NULL ALTER TABLE _Temp_TBS_Nasabah ADD [Pengendapan] numeric(18, 0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The column allows NULL, and the ADD has no WITH VALUES. As a result, existing
                ' rows get NULL rather than 0, and the default applies only to later inserts that
                ' leave Edit_Bunga out. The next statement fills those NULLs.
                .CommandText = "IF COL_LENGTH('Hak_Akses', 'Edit_Bunga') IS NULL ALTER TABLE Hak_Akses ADD [Edit_Bunga] bit default(0)"
                .ExecuteNonQuery()

                ' This copies each row's Editing value into Edit_Bunga. It is sent as a separate
                ' command after the ADD, because in a single batch SQL Server would reject the new
                ' column name while compiling. It runs every call and touches only rows still
                ' NULL. A row whose Editing is NULL stays NULL.
                .CommandText = "UPDATE Hak_Akses SET Edit_Bunga=Editing WHERE Edit_Bunga IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This has no guard, so it runs on every call and permanently removes each
                ' Piutang_B_Nasabah row whose No_ID or Realisasi is NULL.
                .CommandText = "DELETE FROM Piutang_B_Nasabah WHERE No_ID IS NULL OR Realisasi IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Penalti is added as a nullable whole number. The UPDATE is a separate command
                ' for the same compile reason as Edit_Bunga. If the ADD throws, the Try skips the
                ' UPDATE for this run.
                .CommandText = "IF COL_LENGTH('TBJ_Transaksi', 'Penalti') IS NULL ALTER TABLE TBJ_Transaksi ADD [Penalti] numeric(18,0)"
                .ExecuteNonQuery()

                ' On every run, any NULL Penalti becomes 0, so rows inserted later with NULL are
                ' also filled on the next call.
                .CommandText = "UPDATE TBJ_Transaksi SET Penalti=0 WHERE Penalti IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBJ_Transaksi_Periodic', 'Penalti') IS NULL ALTER TABLE TBJ_Transaksi_Periodic ADD [Penalti] numeric(18,0)"
                .ExecuteNonQuery()

                .CommandText = "UPDATE TBJ_Transaksi_Periodic SET Penalti=0 WHERE Penalti IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('PIUTANG_B_Nasabah', 'Kelompok') IS NULL ALTER TABLE PIUTANG_B_Nasabah ADD [Kelompok] nvarchar(50)"
                .ExecuteNonQuery()

                ' Existing and later NULL Kelompok values become 'UMUM' on each run.
                ' _Temp_PIUTANG_B_Nasabah gets the column below but has no such fill.
                .CommandText = "UPDATE PIUTANG_B_Nasabah SET Kelompok='UMUM' WHERE Kelompok IS NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The temp table's Kelompok stays NULL in existing rows, because no UPDATE follows
                ' this ADD.
                .CommandText = "IF COL_LENGTH('_Temp_PIUTANG_B_Nasabah', 'Kelompok') IS NULL ALTER TABLE _Temp_PIUTANG_B_Nasabah ADD [Kelompok] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' TelegramID is added to both SMS and TBLNasabah as nullable nvarchar(50), so
                ' existing rows hold NULL.
                .CommandText = "IF COL_LENGTH('SMS', 'TelegramID') IS NULL ALTER TABLE SMS ADD [TelegramID] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'TelegramID') IS NULL ALTER TABLE TBLNasabah ADD [TelegramID] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBB_AutoDebet', 'Keterangan') IS NULL ALTER TABLE TBB_AutoDebet ADD [Keterangan] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBB_Nasabah', 'TBS_Rek') IS NULL ALTER TABLE TBB_Nasabah ADD [TBS_Rek] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Five guarded ADDs share one Try, so the first one that throws skips the rest for
                ' this run. On the next run, the ones already added are no-ops, and execution
                ' reaches the remaining ones again.
                .CommandText = "IF COL_LENGTH('My_Setting', 'MoPulUser') IS NULL ALTER TABLE My_Setting ADD [MoPulUser] nvarchar(255) NOT NULL DEFAULT('')"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'MoPulKey') IS NULL ALTER TABLE My_Setting ADD [MoPulKey] nvarchar(255) NOT NULL DEFAULT('')"
                .ExecuteNonQuery()

                ' The three numeric columns start at 0 in existing My_Setting rows and cannot hold
                ' NULL.
                .CommandText = "IF COL_LENGTH('My_Setting', 'PostpaidUpselling') IS NULL ALTER TABLE My_Setting ADD [PostpaidUpselling] numeric(18,0) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'PLNUpselling') IS NULL ALTER TABLE My_Setting ADD [PLNUpselling] numeric(18,0) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'PulsaUpselling') IS NULL ALTER TABLE My_Setting ADD [PulsaUpselling] numeric(18,0) NOT NULL DEFAULT(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Piutang_B_Nasabah', 'Kolektor') IS NULL ALTER TABLE Piutang_B_Nasabah ADD [Kolektor] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' No_ID is added to both MoPulPrepaid and MoPulPostpaid as nullable nvarchar(50),
                ' each in its own block.
                .CommandText = "IF COL_LENGTH('MoPulPrepaid', 'No_ID') IS NULL ALTER TABLE MoPulPrepaid ADD [No_ID] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('MoPulPostpaid', 'No_ID') IS NULL ALTER TABLE MoPulPostpaid ADD [No_ID] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('System', 'Web_ID') IS NULL ALTER TABLE System ADD [Web_ID] nvarchar(50)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' WA is a nullable whole number, so existing System rows hold NULL.
                .CommandText = "IF COL_LENGTH('System', 'WA') IS NULL ALTER TABLE System ADD [WA] numeric(18,0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This narrows Password from 255 to 200 characters on every call. It fails with a
                ' truncation error, which is logged, if any stored value is longer than 200. With
                ' no nullability given, the column stays nullable.
                .CommandText = "ALTER TABLE TBLNasabah ALTER COLUMN Password nvarchar(200)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' PIN is sized like Password at 200 characters and is nullable, so existing
                ' customers start with NULL.
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'PIN') IS NULL ALTER TABLE TBLNasabah ADD [PIN] nvarchar(200)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'InvalidLogin') IS NULL ALTER TABLE TBLNasabah ADD [InvalidLogin] numeric(18,0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' InvalidLogin and Blocked are added without defaults, so existing TBLNasabah rows
                ' hold NULL, not 0 or false.
                .CommandText = "IF COL_LENGTH('TBLNasabah', 'Blocked') IS NULL ALTER TABLE TBLNasabah ADD [Blocked] bit"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' All No_Trx retyping shares one Try, so the first failure skips every later table
                ' for this run, and the logged message is the only sign of where it stopped. The
                ' statements guarded by OBJECT_ID target the tables that got a No_Trx key earlier.
                ' The unguarded ones target tables with no key set in this method. Those run every
                ' call and succeed when every No_Trx is non-null and at most 50 characters.
                .CommandText = "IF OBJECT_ID('PK_KRK_Perpanjang') IS NULL ALTER TABLE KRK_Perpanjang ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                ' This is unguarded. A NULL or over-long No_Trx in KRK_Perpanjang_Periodic stops
                ' this block here, and none of the later tables are retyped on this run.
                .CommandText = "ALTER TABLE KRK_Perpanjang_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_KRK_Transaksi') IS NULL ALTER TABLE KRK_Transaksi ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE KRK_Transaksi_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                ' The guard checks the exact name PK_PIUTANG_B_Header from the key steps at the
                ' top. Once that key exists, No_Trx keeps its existing type even if that is not
                ' nvarchar(50).
                .CommandText = "IF OBJECT_ID('PK_PIUTANG_B_Header') IS NULL ALTER TABLE PIUTANG_B_Header ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE PIUTANG_B_Header_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_PIUTANG_B_Kurang') IS NULL ALTER TABLE PIUTANG_B_Kurang ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE PIUTANG_B_Perpanjang ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE PIUTANG_B_Perpanjang_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_TB_Header') IS NULL ALTER TABLE TB_Header ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TB_Header_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_TBB_Transaksi') IS NULL ALTER TABLE TBB_Transaksi ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBB_Transaksi_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                ' TBB_Transaksi_Periodic_SelectedPeriod and the tables after it are reached only
                ' if every statement above in this block succeeded.
                .CommandText = "ALTER TABLE TBB_Transaksi_Periodic_SelectedPeriod ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBJ_Bunga_Auto ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBJ_Bunga_Auto_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_TBJ_Transaksi') IS NULL ALTER TABLE TBJ_Transaksi ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBJ_Transaksi_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBJ_Transaksi_Bunga ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "IF OBJECT_ID('PK_TBS_Transaksi') IS NULL ALTER TABLE TBS_Transaksi ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBS_Transaksi_Periodic ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
                .CommandText = "ALTER TABLE TBS_Transaksi_Periodic2 ALTER COLUMN [No_Trx] nvarchar(50) NOT NULL"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The Administrasi_Kredit blocks all have empty Catch blocks. Each adds a NOT NULL
                ' column with a default, so existing rows get the default and failures leave no
                ' trace.
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Adm') IS NULL ALTER TABLE Administrasi_Kredit ADD [Adm] Numeric(18,2) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Materai') IS NULL ALTER TABLE Administrasi_Kredit ADD [Materai] Numeric(18,2)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Tab_Wajib') IS NULL ALTER TABLE Administrasi_Kredit ADD [Tab_Wajib] Numeric(18,2)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This statement is the same as the Tab_Wajib block above. After the first one
                ' adds the column, COL_LENGTH is non-null and this one does nothing.
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Tab_Wajib') IS NULL ALTER TABLE Administrasi_Kredit ADD [Tab_Wajib] Numeric(18,2)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The default is built from the date of the run, formatted with the invariant
                ' culture as eight digits, year then month then day, with no separators. SQL
                ' Server reads that form the same way under any language or date-format setting.
                ' The literal is fixed in the constraint, so existing rows and later inserts that
                ' leave Realisasi out all get the date the column was first added.
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Realisasi') IS NULL ALTER TABLE Administrasi_Kredit ADD [Realisasi] smalldatetime  NOT NULL Default('" & Date.Today.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' Sektor and Alokasi are NOT NULL text. Existing rows get 'PERDAGANGAN' and 'MODAL
                ' KERJA' respectively.
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Sektor') IS NULL ALTER TABLE Administrasi_Kredit ADD [Sektor] nvarchar(50)  NOT NULL Default('PERDAGANGAN')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Alokasi') IS NULL ALTER TABLE Administrasi_Kredit ADD [Alokasi] nvarchar(50)  NOT NULL Default('MODAL KERJA')"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Notaris') IS NULL ALTER TABLE Administrasi_Kredit ADD [Notaris] Numeric(18,2)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                .CommandText = "IF COL_LENGTH('Administrasi_Kredit', 'Asuransi') IS NULL ALTER TABLE Administrasi_Kredit ADD [Asuransi] Numeric(18,2)  NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
        End Try

        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' This runs on every call. Converting JW to int fails if any stored value is not a
                ' whole number in int range, and the failure is logged. With no nullability given,
                ' the column ends up nullable.
                .CommandText = "ALTER TABLE PIUTANG_B_Nasabah ALTER COLUMN [JW] int"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try


        Try
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = CONN.Open
                ' The integer default 0 is stored as the text '0' in this nvarchar column. The
                ' same happens for BPD_VA and BPD_HashKey below. All six guarded ADDs share one
                ' Try, so the first failure skips the rest until the next run.
                .CommandText = "IF COL_LENGTH('Settings', 'BPDBali') IS NULL ALTER TABLE Settings ADD [BPDBali] nvarchar(10) NOT NULL Default(0)"
                .ExecuteNonQuery()

                ' BPD_VA and BPD_HashKey are 200 characters wide and NOT NULL, so every existing
                ' My_Setting row starts with '0' in both.
                .CommandText = "IF COL_LENGTH('My_Setting', 'BPD_VA') IS NULL ALTER TABLE My_Setting ADD [BPD_VA] nvarchar(200) NOT NULL Default(0)"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'BPD_HashKey') IS NULL ALTER TABLE My_Setting ADD [BPD_HashKey] nvarchar(200) NOT NULL Default(0)"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'BPD_ByAntarRek') IS NULL ALTER TABLE My_Setting ADD [BPD_ByAntarRek] numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()

                ' BPD_ByAntarRek, BPD_ByAntarBank and BPD_TransferLimit are NOT NULL whole numbers
                ' starting at 0 in existing rows.
                .CommandText = "IF COL_LENGTH('My_Setting', 'BPD_ByAntarBank') IS NULL ALTER TABLE My_Setting ADD [BPD_ByAntarBank] numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()

                .CommandText = "IF COL_LENGTH('My_Setting', 'BPD_TransferLimit') IS NULL ALTER TABLE My_Setting ADD [BPD_TransferLimit] numeric(18,0) NOT NULL Default(0)"
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            If ex.Message.ToString.Contains("already") Then
            Else
                System.IO.File.AppendAllText(FileName, Environment.NewLine & "  -" & ex.Message)
            End If
        End Try

    End Sub
End Class
