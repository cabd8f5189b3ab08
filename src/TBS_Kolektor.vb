' Maintains the TBS_Kolektor table from a form, with a grid listing every row ordered by Nama and
' text boxes for editing one row. SELECT_Kolektor fills the MDT_Kolektor table from the query in
' strSQLKolektor, DG_Kolektor binds the grid to it, and FORMAT_DG sizes the columns; form load and
' btnBatal run these three in that order. The caption of btnSave acts as the mode: "Simpan"
' inserts and any other caption updates. Saving and deleting both finish by clicking btnBatal,
' which resets the inputs and reloads the grid.
#Region "Imports"
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
#End Region

Public Class TBS_Kolektor

#Region "Procedure"
    ''' <summary>
    ''' Runs whatever query strSQLKolektor holds at call time, so callers assign it first.
    ''' </summary>
    Sub SELECT_Kolektor()
        Try
            cmdKolektor = New SqlCommand
            cmdKolektor.Connection = SQL_Conn.Open
            cmdKolektor.CommandType = CommandType.Text
            cmdKolektor.CommandText = strSQLKolektor
            daKolektor = New SqlDataAdapter(cmdKolektor)
            ' Clearing before Fill makes a reload replace the rows instead of appending to them.
            dsKolektor.Clear()
            daKolektor.Fill(dsKolektor, "MDT_Kolektor")
            SQL_Conn.Close()
            dtKolektor = dsKolektor.Tables("MDT_Kolektor")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            SQL_Conn.Close()
        End Try
    End Sub

    Sub DG_Kolektor()
        With DG
            ' DataMember must match the table name given to Fill, or the grid shows nothing from
            ' this dataset.
            .DataSource = dsKolektor.DefaultViewManager
            .DataMember = "MDT_Kolektor"
        End With
    End Sub

    Sub FORMAT_DG()
        With DG
            ' Widths are set by position, so the query must return at least three columns; with
            ' fewer, Columns(2) throws.
            .Columns(0).Width = 60
            .Columns(1).Width = 200
            .Columns(2).Width = 200
        End With
    End Sub

    ''' <summary>
    ''' Looks up the typed ID and sets the mode. A match loads Nama and Alamat and sets the caption
    ''' to "Update"; no match sets it to "Simpan" for a new row. Either way the ID box is locked, so
    ''' the key cannot change before saving.
    ''' </summary>
    Sub CEK_Kolektor()
        Dim Cmd As New SqlCommand
        With Cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@Kolektor", txtID_Kolektor.Text)
            .CommandText = "Select * From TBS_Kolektor Where ID_Kolektor=@Kolektor"
        End With
        Try
            Reader = Cmd.ExecuteReader
            If Reader.Read Then
                txtNama.Text = Reader("Nama")
                txtAlamat.Text = Reader("Alamat")
                txtID_Kolektor.Enabled = False
                btnSave.Text = "Update"
            Else
                txtID_Kolektor.Enabled = False
                txtNama.Select()
                btnSave.Text = "Simpan"
            End If
            btnSave.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Sub CEK_Nasabah_Kolektor()

    End Sub
#End Region

#Region "Event"
    Private Sub Find_Jenis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        txtID_Kolektor.Select()
        strSQLKolektor = "Select * From TBS_Kolektor Order By Nama"
        Call SELECT_Kolektor()
        Call DG_Kolektor()
        Call FORMAT_DG()
        btnSave.Enabled = False
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' Columns 0 to 2 are read by position, the same order FORMAT_DG assumes.
        txtID_Kolektor.Text = DG.Item(0, DG.CurrentRow.Index).Value
        txtNama.Text = DG.Item(1, DG.CurrentRow.Index).Value
        txtAlamat.Text = DG.Item(2, DG.CurrentRow.Index).Value
        txtID_Kolektor.Enabled = False
        btnSave.Text = "Update"
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim cmd As New SqlCommand
        With cmd
            .Connection = SQL_Conn.Open
            .Parameters.Clear()
            .Parameters.AddWithValue("@ID_Kolektor", txtID_Kolektor.Text)
            .Parameters.AddWithValue("@Nama", txtNama.Text)
            .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
            ' With ID "K01" and caption "Simpan", the INSERT supplies the values in the table's
            ' column order. With caption "Update", the WHERE matches the same ID that is being
            ' set, so only Nama and Alamat change.
            If btnSave.Text = "Simpan" Then
                .CommandText = "INSERT INTO TBS_Kolektor VALUES(@ID_Kolektor,@Nama,@Alamat)"
            Else
                .CommandText = "UPDATE TBS_Kolektor SET ID_Kolektor=@ID_Kolektor,Nama=@Nama,Alamat=@Alamat WHERE ID_Kolektor=@ID_Kolektor"
            End If
        End With
        Try
            cmd.ExecuteNonQuery()
            ' Resetting through btnBatal reloads the grid, so the saved row shows and the mode
            ' returns to insert.
            btnBatal.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Style 36 gives Yes/No buttons with a question icon; only Yes proceeds.
            Msg = MsgBox("Hapus?", 36)
            If Msg = vbYes Then
                Dim Cmd As New SqlCommand
                With Cmd
                    .Connection = SQL_Conn.Open
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Kolektor", DG.Item(0, DG.CurrentRow.Index).Value)
                    ' A collector referenced by any TBS_Nasabah row is refused before the delete
                    ' runs.
                    .CommandText = "Select * From TBS_Nasabah Where Kolektor=@Kolektor"
                End With
                Try
                    Reader = Cmd.ExecuteReader
                    If Reader.Read Then
                        MsgBox("Kolektor Tidak Bisa Dihapus. Ada Nasabah Tabungan Dengan Kolektor " & DG.Item(0, DG.CurrentRow.Index).Value & "", 16)
                        Exit Sub
                    End If
                    Dim cmdDelete As New SqlCommand
                    With cmdDelete
                        .Connection = SQL_Conn.Open
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID_Kolektor", DG.Item(0, DG.CurrentRow.Index).Value)
                        .CommandText = "DELETE FROM TBS_Kolektor WHERE ID_Kolektor=@ID_Kolektor"
                        .ExecuteNonQuery()
                    End With
                    Call btnBatal.PerformClick()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the start state, with empty inputs, an editable ID box, the "Simpan" caption and
    ''' save disabled until an ID is checked or a row picked. It then re-queries the whole table.
    ''' </summary>
    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        btnSave.Enabled = False
        txtID_Kolektor.Enabled = True
        txtID_Kolektor.Text = ""
        txtNama.Text = ""
        txtAlamat.Text = ""
        btnSave.Text = "Simpan"
        txtID_Kolektor.Select()
        strSQLKolektor = "Select * From TBS_Kolektor Order By Nama"
        Call SELECT_Kolektor()
        Call DG_Kolektor()
        Call FORMAT_DG()
    End Sub

    Private Sub txtID_Kolektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID_Kolektor.KeyDown
        ' Only Enter triggers the lookup that enables saving.
        If e.KeyCode = Keys.Enter Then
            Call CEK_Kolektor()
        End If
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

#End Region

End Class
