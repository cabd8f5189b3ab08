''' <summary>
''' Fixed-asset types: the useful life in months and the three accounts of the depreciation
''' journal. F5 in an account box opens Find_Account, which fills the box named by Account_ID.
''' </summary>
Public Class Aktiva_Jenis
    ''' <summary>
    ''' Set from the Tag of the box where F5 was pressed, so each account box's Tag must name that
    ''' box.
    ''' </summary>
    Public Account_ID As String

    Sub SELECT_Jenis()
        Dim DT As New DataTable
        DTCreate("SELECT Jenis,Umur,AkunHargaPerolehan,AkunPenyusutan,AkunBiaya FROM Aktiva_Jenis ORDER BY Jenis", DT)
        DG.DataSource = DT
    End Sub

    Sub CLEAR_Text()
        For Each Box As TextBox In New TextBox() {txtJenis, txtUmur, txtAkunHargaPerolehan, txtAkunPenyusutan, txtAkunBiaya}
            Box.Text = ""
        Next
        ' Focus returns to the name for the next entry.
        txtJenis.Select()
    End Sub

    ''' <summary>A type saved under an existing name replaces it.</summary>
    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        ' A type without a name is not saved.
        If txtJenis.Text = "" Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@Jenis", txtJenis.Text)
            ' Val reads leading digits, so "36 bulan" gives 36 and empty text gives 0. A life of 0
            ' keeps assets of this type out of the depreciation run unless they have their own
            ' life.
            .Parameters.AddWithValue("@Umur", Val(txtUmur.Text))
            .Parameters.AddWithValue("@AkunHargaPerolehan", txtAkunHargaPerolehan.Text)
            .Parameters.AddWithValue("@AkunPenyusutan", txtAkunPenyusutan.Text)
            .Parameters.AddWithValue("@AkunBiaya", txtAkunBiaya.Text)
            ' Both statements share the same parameters. Renaming txtJenis saves a new type and
            ' keeps the old one.
            .CommandText = "DELETE FROM Aktiva_Jenis WHERE Jenis=@Jenis"
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO Aktiva_Jenis (Jenis,Umur,AkunHargaPerolehan,AkunPenyusutan,AkunBiaya) " & _
                "VALUES(@Jenis,@Umur,@AkunHargaPerolehan,@AkunPenyusutan,@AkunBiaya)"
            .ExecuteNonQuery()
        End With
        CONN.Close()
        LOG("Edit/Insert", "Jenis Aktiva", txtJenis.Text, 0, "")
        MsgBox("Data Tersimpan.", MsgBoxStyle.Information)
        SELECT_Jenis()
        CLEAR_Text()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        ' Deletes by the text in txtJenis, whether or not it came from the grid; an unknown name
        ' deletes nothing.
        Msg = MsgBox("Yakin Akan Menghapus Jenis Aktiva " & txtJenis.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = vbYes Then
            Dim cmd As New SqlCommand("DELETE FROM Aktiva_Jenis WHERE Jenis=@Jenis", CONN.Open)
            cmd.Parameters.AddWithValue("@Jenis", txtJenis.Text)
            cmd.ExecuteNonQuery()
            CONN.Close()
            LOG("Delete", "Jenis Aktiva", txtJenis.Text, 0, "")
            SELECT_Jenis()
            CLEAR_Text()
        End If
    End Sub

    Private Sub DG_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        ' Clicks on the header row have index -1.
        If e.RowIndex < 0 Then Exit Sub
        With DG.Rows(e.RowIndex)
            ' Appending "" turns DBNull cells into empty text.
            txtJenis.Text = .Cells("Jenis").Value & ""
            txtUmur.Text = .Cells("Umur").Value & ""
            txtAkunHargaPerolehan.Text = .Cells("AkunHargaPerolehan").Value & ""
            txtAkunPenyusutan.Text = .Cells("AkunPenyusutan").Value & ""
            txtAkunBiaya.Text = .Cells("AkunBiaya").Value & ""
        End With
    End Sub

    Private Sub Akun_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtAkunHargaPerolehan.KeyDown, txtAkunPenyusutan.KeyDown, txtAkunBiaya.KeyDown
        If e.KeyCode = Keys.F5 Then
            Account_ID = sender.Tag
            StatusAkun = "Aktiva Jenis"
            With Find_Account
                If Mode <> "Basic" Then .MdiParent = MDI_Parent
                .Show()
                .Focus()
            End With
        End If
    End Sub

    Private Sub Aktiva_Jenis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = My.Settings.FormColour
        SELECT_Jenis()
    End Sub

    Private Sub btnBaru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBaru.Click
        CLEAR_Text()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
