''' <summary>
''' Product table Tabel (TBS_Jenis or TBB_Jenis) edited in the grid and written by Simpan, one row per
''' Jenis. Shared by TBS_Jenis and TBB_Jenis.
''' </summary>
Public MustInherit Class Jenis_Produk
    ReadOnly Tabel As String
    ''' <summary>The name written to the log and the saved message, e.g. "Jenis Tabungan".</summary>
    ReadOnly Judul As String
    Private dtProduk As DataTable

    Protected Sub New(ByVal Tabel As String, ByVal Judul As String)
        InitializeComponent()
        Me.Tabel = Tabel
        Me.Judul = Judul
    End Sub

    Private Sub SELECT_Produk()
        dtProduk = New DataTable
        Try
            DTCreate("SELECT * FROM " & Tabel & " ORDER BY Jenis", dtProduk)
            dtProduk.AcceptChanges()
        Catch ex As Exception
            MsgBox("Error Getting " & Tabel & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        DG.DataSource = dtProduk
    End Sub

    ''' <summary>
    ''' Writes the grid's changes: a removed row is deleted, a changed row is deleted by its old
    ''' name and inserted again, a new row is inserted.
    ''' </summary>
    Private Sub SIMPAN()
        DG.EndEdit()
        Me.BindingContext(dtProduk).EndCurrentEdit()
        For Each Row As DataRow In dtProduk.Rows
            If Row.RowState = DataRowState.Deleted Or Row.RowState = DataRowState.Modified Then
                Dim cmdDelete As New SqlCommand("DELETE FROM " & Tabel & " WHERE Jenis=@Jenis", CONN.Open)
                cmdDelete.Parameters.AddWithValue("@Jenis", Row("Jenis", DataRowVersion.Original))
                cmdDelete.ExecuteNonQuery()
            End If
            If Row.RowState = DataRowState.Added Or Row.RowState = DataRowState.Modified Then
                Dim Kolom As New List(Of String)
                Dim cmdInsert As New SqlCommand
                cmdInsert.Connection = CONN.Open
                For Each c As DataColumn In dtProduk.Columns
                    Kolom.Add(c.ColumnName)
                    cmdInsert.Parameters.AddWithValue("@" & c.ColumnName, Row(c))
                Next
                cmdInsert.CommandText = "INSERT INTO " & Tabel & " (" & String.Join(",", Kolom) & ") VALUES(@" & String.Join(",@", Kolom) & ")"
                cmdInsert.ExecuteNonQuery()
            End If
        Next
        CONN.Close()
    End Sub

    Private Sub Jenis_Produk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour
        SELECT_Produk()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SIMPAN()
            LOG("Edit", Judul, "", 0, "")
            MsgBox(Judul & " Tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
        SELECT_Produk()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
