''' <summary>
''' Member list over Anggota_Daftar (member 0 stands for non-members and is not listed). Opened from
''' a form's search button, Status_Form names that form: a picked member goes into its member box,
''' its CEK_Anggota runs and the list closes. Opened from the menu, the grid edits the members and
''' btnSimpan writes new and changed rows.
''' </summary>
Public Class Anggota_List
    Public Status_Form As String

    ''' <summary>
    ''' The column name comes only from cboCari's own items; the typed text goes in as a parameter.
    ''' </summary>
    Public Sub SELECT_Anggota()
        Dim dt As New DataTable
        Dim Kolom As String = If(cboCari.Items.Contains(cboCari.Text), cboCari.Text, "Nama")
        Dim CMD As New SqlCommand("SELECT NoAnggota, Nama, Alamat, Kota, Pekerjaan, Telephone, TglRegistrasi, Jenis FROM Anggota_Daftar " & _
            "WHERE NoAnggota<>0 AND " & Kolom & " LIKE @Cari ORDER BY NoAnggota", CONN.Open)
        CMD.Parameters.AddWithValue("@Cari", "%" & txtCari.Text & "%")
        Try
            Dim da As New SqlDataAdapter(CMD)
            da.Fill(dt)
            ' A row added in the grid starts as a personal member registered today.
            dt.Columns("Jenis").DefaultValue = "Perorangan"
            dt.Columns("TglRegistrasi").DefaultValue = Date.Today.Date
            DG.DataSource = dt
        Catch ex As Exception
            MsgBox("Program Error " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
    End Sub

    Public Sub DG_CLICK()
        If DG.CurrentRow Is Nothing OrElse DG.CurrentRow.IsNewRow Then Exit Sub
        Dim NoAnggota As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("NoAnggota").ToString
        Select Case Status_Form
            Case "From Penarikan"
                Anggota_Penarikan.txtNoAnggota.Text = NoAnggota
                Anggota_Penarikan.CEK_Anggota()
            Case "From Simpanan"
                Anggota_Simpanan.txtNoAnggota.Text = NoAnggota
                Anggota_Simpanan.CEK_Anggota()
            Case "From Laporan Simpanan"
                Anggota_Simpanan_Per_Anggota.txtNo_Anggota.Text = NoAnggota
                Anggota_Simpanan_Per_Anggota.CEK_Anggota()
            Case "From Nasabah"
                Nasabah.txtNo_Anggota.Text = NoAnggota
                Nasabah.CEK_Anggota()
            Case "From Bulan Saham"
                Saham_Bulanan.txtNoAnggota.Text = NoAnggota
                Saham_Bulanan.CEK_Anggota()
            Case Else
                Exit Sub
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the rows added or changed in the grid; a changed member number moves the row.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        DG.EndEdit()
        Dim dt As DataTable = DG.DataSource
        Me.BindingContext(dt).EndCurrentEdit()
        Try
            For Each Row As DataRow In dt.Rows
                If Row.RowState <> DataRowState.Added And Row.RowState <> DataRowState.Modified Then Continue For
                With New SqlCommand
                    .Connection = CONN.Open
                    .Parameters.AddWithValue("@NoAnggota", Row("NoAnggota"))
                    .Parameters.AddWithValue("@Nama", Row("Nama"))
                    .Parameters.AddWithValue("@Alamat", Row("Alamat"))
                    .Parameters.AddWithValue("@Kota", Row("Kota"))
                    .Parameters.AddWithValue("@Pekerjaan", Row("Pekerjaan"))
                    .Parameters.AddWithValue("@Telephone", Row("Telephone"))
                    .Parameters.AddWithValue("@TglRegistrasi", Row("TglRegistrasi"))
                    .Parameters.AddWithValue("@Jenis", Row("Jenis"))
                    If Row.RowState = DataRowState.Added Then
                        .CommandText = "INSERT INTO Anggota_Daftar (NoAnggota,Nama,Alamat,Kota,Pekerjaan,Telephone,TglRegistrasi,Jenis) " & _
                            "VALUES(@NoAnggota,@Nama,@Alamat,@Kota,@Pekerjaan,@Telephone,@TglRegistrasi,@Jenis)"
                    Else
                        .Parameters.AddWithValue("@Lama", Row("NoAnggota", DataRowVersion.Original))
                        .CommandText = "UPDATE Anggota_Daftar SET NoAnggota=@NoAnggota,Nama=@Nama,Alamat=@Alamat,Kota=@Kota,Pekerjaan=@Pekerjaan," & _
                            "Telephone=@Telephone,TglRegistrasi=@TglRegistrasi,Jenis=@Jenis WHERE NoAnggota=@Lama"
                    End If
                    .ExecuteNonQuery()
                End With
                Fungsi.LOG("Edit/Insert", "Anggota", Row("NoAnggota").ToString, 0, "")
            Next
            MsgBox("Data Tersimpan", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
        CONN.Close()
        SELECT_Anggota()
    End Sub

    Private Sub Anggota_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        If cboCari.Text = "" Then cboCari.Text = "Nama"
        ' Without a caller the list is the member master: the grid can be edited and saved.
        Dim Master As Boolean = (Status_Form = "" Or Status_Form Is Nothing)
        DG.ReadOnly = Not Master
        DG.AllowUserToAddRows = Master
        btnSimpan.Visible = Master
        SELECT_Anggota()
        txtCari.Select()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        SELECT_Anggota()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            SELECT_Anggota()
            DG.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            DG.Focus()
        End If
    End Sub

    Private Sub DG_DoubleClick(sender As Object, e As EventArgs) Handles DG.DoubleClick
        DG_CLICK()
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter And Status_Form <> "" Then
            e.Handled = True
            DG_CLICK()
        End If
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
