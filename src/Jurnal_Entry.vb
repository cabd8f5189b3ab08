''' <summary>
''' Journal entry shared by Transaksi_Kas_Masuk (BKM), Transaksi_Kas_Keluar (BKK), Transaksi_Mutasi
''' (MUT) and Transaksi_Jurnal (JUM), which differ only in Jenis_Trx. Lines are kept in
''' Jurnal_Detail_Temp under the journal number until Simpan writes Jurnal_Head and Jurnal_Detail.
''' List_Transaksi opens an entry form with Status "New", or with "Edit" after it has set txtNo and
''' dtTanggal and copied the lines to the temp table.
''' </summary>
Public MustInherit Class Jurnal_Entry
    Public Status As String
    ''' <summary>The journal type: written to Jurnal_Head and handed to Find_Account as StatusAkun.</summary>
    ReadOnly Jenis_Trx As String
    Dim DT As New DataTable
    Dim Debet, Kredit As Decimal

    Protected Sub New(ByVal Jenis As String)
        InitializeComponent()
        Jenis_Trx = Jenis
    End Sub

    ''' <summary>
    ''' Next number of today: yyMMdd followed by a counter from 1001. Numbers still held in the
    ''' temp table by another open entry form count as taken.
    ''' </summary>
    Sub GET_No()
        Dim cmd As New SqlCommand("SELECT MAX(No_Trx) FROM (SELECT No_Trx FROM Jurnal_Head UNION SELECT No_Trx FROM Jurnal_Detail_Temp) AS T WHERE No_Trx LIKE @Prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@Prefix", Format(Date.Today, "yyMMdd") & "%")
        Dim MaxID As Object = cmd.ExecuteScalar
        If MaxID Is Nothing OrElse MaxID Is DBNull.Value Then
            txtNo.Text = Format(Date.Today, "yyMMdd") & "1001"
        Else
            txtNo.Text = MaxID + 1
        End If
        CONN.Close()
    End Sub

    ''' <summary>Shows the temp lines of this journal and their totals.</summary>
    Public Sub After_Submit()
        Dim cmd As New SqlCommand("SELECT Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx ORDER BY Idx", CONN.Open)
        cmd.Parameters.AddWithValue("@No_Trx", txtNo.Text)
        DT = New DataTable
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(DT)
        CONN.Close()
        DG.DataSource = DT
        Debet = 0
        Kredit = 0
        For Each Row As DataRow In DT.Rows
            Debet += Row("Debet")
            Kredit += Row("Kredit")
        Next
        txtTotalDebet.Text = Format(Debet, "###,##0.00")
        txtTotalKredit.Text = Format(Kredit, "###,##0.00")
    End Sub

    Public Sub CEK_Akun()
        Dim cmd As New SqlCommand("SELECT NamaAkun FROM Akun_Daftar WHERE KodeAkun=@KodeAkun", CONN.Open)
        cmd.Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
        Reader = cmd.ExecuteReader
        If Reader.Read Then
            txtNakun.Text = Reader.GetValue(0)
            txtJumlah.Select()
        Else
            txtNakun.Text = ""
            MsgBox("Akun Dengan Nomor " & txtNokun.Text & " Tidak Ditemukan. Tekan F5 Untuk Mencari", MsgBoxStyle.Information)
            txtNokun.Select()
        End If
        CONN.Close()
    End Sub

    Sub Cari_Akun()
        StatusAkun = Jenis_Trx
        With Find_Account
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>Adds the account line on the side chosen in cmbPosisi.</summary>
    Private Sub btnTambah_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTambah.Click
        If txtNakun.Text = "" Or Val(txtJumlah.Text) <= 0 Then
            MsgBox("Isi No. Perkiraan Dan Jumlah.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "INSERT INTO Jurnal_Detail_Temp (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan) " & _
                "SELECT @No_Trx,@Tanggal,ISNULL(MAX(Idx),0)+1,@KodeAkun,@NamaAkun,@Debet,@Kredit,@Keterangan FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", txtNo.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@KodeAkun", txtNokun.Text)
            .Parameters.AddWithValue("@NamaAkun", txtNakun.Text)
            .Parameters.AddWithValue("@Debet", IIf(cmbPosisi.Text = "Debet", CDec(Val(txtJumlah.Text)), 0))
            .Parameters.AddWithValue("@Kredit", IIf(cmbPosisi.Text = "Kredit", CDec(Val(txtJumlah.Text)), 0))
            .Parameters.AddWithValue("@Keterangan", txtKeterangan.Text)
            .ExecuteNonQuery()
        End With
        CONN.Close()
        txtNokun.Text = ""
        txtNakun.Text = ""
        txtJumlah.Text = ""
        After_Submit()
        txtNokun.Select()
    End Sub

    ''' <summary>
    ''' Writes the journal; in Edit mode its old rows are replaced. A journal whose debits and credits
    ''' differ is refused.
    ''' </summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        After_Submit()
        If Debet = 0 Or Debet <> Kredit Then
            MsgBox("Jurnal Tidak Seimbang. Total Debet Harus Sama Dengan Total Kredit.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Status = "New" Then
            ' A journal saved by another process since the form opened may hold the number: the
            ' lines then move to the next free one.
            Dim Lama As String = txtNo.Text
            Dim Cek As New SqlCommand("SELECT COUNT(*) FROM Jurnal_Head WHERE No_Trx=@No_Trx", CONN.Open)
            Cek.Parameters.AddWithValue("@No_Trx", Lama)
            If Cek.ExecuteScalar > 0 Then
                GET_No()
                Cek.CommandText = "UPDATE Jurnal_Detail_Temp SET No_Trx=@Baru WHERE No_Trx=@No_Trx"
                Cek.Parameters.AddWithValue("@Baru", txtNo.Text)
                Cek.Connection = CONN.Open
                Cek.ExecuteNonQuery()
            End If
        End If
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@No_Trx", txtNo.Text)
            .Parameters.AddWithValue("@Tanggal", dtTanggal.Value.Date)
            .Parameters.AddWithValue("@Jenis_Trx", Jenis_Trx)
            .Parameters.AddWithValue("@Nominal", Debet)
            If Status = "Edit" Then
                .CommandText = "DELETE FROM Jurnal_Detail WHERE No_Trx=@No_Trx"
                .ExecuteNonQuery()
                .CommandText = "DELETE FROM Jurnal_Head WHERE No_Trx=@No_Trx"
                .ExecuteNonQuery()
            End If
            .CommandText = "INSERT INTO Jurnal_Head VALUES(@No_Trx,@Tanggal,@Jenis_Trx,@Nominal,0)"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO Jurnal_Detail (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,Posted) " & _
                "SELECT No_Trx,@Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan,0 FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx"
            .ExecuteNonQuery()
            .CommandText = "DELETE FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx"
            .ExecuteNonQuery()
        End With
        CONN.Close()
        LOG(Status, "Jurnal " & Jenis_Trx, txtNo.Text, Debet, "")
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        List_Transaksi.btnRefresh.PerformClick()
        Me.Close()
    End Sub

    Private Sub Transaksi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        cmbPosisi.SelectedIndex = 0
        ' In Edit mode List_Transaksi has already set the number, the date and the temp lines.
        If Status = "New" Then
            dtTanggal.Value = Date.Today
            GET_No()
            After_Submit()
        End If
    End Sub

    ''' <summary>Lines not saved are dropped with the window.</summary>
    Private Sub Transaksi_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim cmd As New SqlCommand("DELETE FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx", CONN.Open)
        cmd.Parameters.AddWithValue("@No_Trx", txtNo.Text)
        cmd.ExecuteNonQuery()
        CONN.Close()
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Delete And DG.CurrentRow IsNot Nothing Then
            Dim cmd As New SqlCommand("DELETE FROM Jurnal_Detail_Temp WHERE No_Trx=@No_Trx AND Idx=@Idx", CONN.Open)
            cmd.Parameters.AddWithValue("@No_Trx", txtNo.Text)
            cmd.Parameters.AddWithValue("@Idx", DG.Item(0, DG.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
            CONN.Close()
            After_Submit()
        End If
    End Sub

    Private Sub txtNokun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNokun.KeyDown
        If e.KeyCode = Keys.F5 Or (e.KeyCode = Keys.Enter And txtNokun.Text = "") Then
            Cari_Akun()
        ElseIf e.KeyCode = Keys.Enter Then
            CEK_Akun()
        End If
    End Sub

    Private Sub txtJumlah_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJumlah.KeyDown
        If e.KeyCode = Keys.Enter Then btnTambah.PerformClick()
    End Sub

    Private Sub btnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCari.Click
        Cari_Akun()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
