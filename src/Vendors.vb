' Shows and edits the company details stored in the System table, using a form of text boxes bound
' to that table. On load, SELECT_Vendor reads the whole table into a dataset and binds each box to
' a column. Saving first checks the required boxes, then runs a parameterised UPDATE with no WHERE
' clause, so every row of System gets the values. Text_Status is the flag shared by the check, the
' update and the click handler.
Imports System.Data.SqlClient
Public Class Vendors

    ''' <summary>
    ''' SQLVendor must hold the statement before UPDATE_Vendor runs. Text_Status is either "OK" or
    ''' "Not OK".
    ''' </summary>
    Dim SQLVendor, Naper, Text_Status As String

    'FUNGSI-FUNGSI
    Sub FIRST_LOAD()
        txtNaper.Select()
        btnSimpan.Text = "Simpan"
        SELECT_Vendor()
    End Sub

    Sub SELECT_Vendor()
        Try
            cmdVendor = New SqlCommand
            cmdVendor.Connection = CONN.Open
            cmdVendor.CommandType = CommandType.Text
            cmdVendor.CommandText = "Select * From System"

            daVendor = New SqlDataAdapter(cmdVendor)

            ' Clearing before Fill makes a reload after a save replace the rows rather than append
            ' copies of them.
            dsVendor.Clear()
            daVendor.Fill(dsVendor, "MDT_Vendor")
            CONN.Close()

            dtVendor = dsVendor.Tables("MDT_Vendor")

            ' A control cannot hold two bindings for the same "Text" property. The old bindings
            ' are therefore removed before they are added again on each reload.
            txtNaper.DataBindings.Clear()
            txtWeb_ID.DataBindings.Clear()
            txtUnit.DataBindings.Clear()
            txtDes.DataBindings.Clear()
            txtAlamat.DataBindings.Clear()
            txtTel.DataBindings.Clear()
            txtWA.DataBindings.Clear()
            txtPromo.DataBindings.Clear()

            txtNaper.DataBindings.Add("Text", dtVendor, "NamaPerusahaan")
            ' This reads the text straight after binding, so it holds the current row's name, or
            ' an empty string if the table has no rows.
            Naper = txtNaper.Text
            txtWeb_ID.DataBindings.Add("Text", dtVendor, "Web_ID")
            txtUnit.DataBindings.Add("Text", dtVendor, "Unit")
            txtDes.DataBindings.Add("Text", dtVendor, "Deskripsi")
            txtAlamat.DataBindings.Add("Text", dtVendor, "Alamat")
            txtTel.DataBindings.Add("Text", dtVendor, "Tlp")
            txtWA.DataBindings.Add("Text", dtVendor, "WA")
            txtPromo.DataBindings.Add("Text", dtVendor, "Promo")

        Catch ex As Exception
            MsgBox("Program error" & ex.Message, MsgBoxStyle.Critical)
            ' The connection is also closed here, so a failed query or binding does not leave it
            ' open.
            CONN.Close()
        End Try
    End Sub

    Sub UPDATE_Vendor()
        Dim CMD_Vendor_Baru As New SqlCommand
        With CMD_Vendor_Baru
            .Connection = CONN.Open
            ' btnSimpan_Click sets SQLVendor just before this call.
            .CommandText = SQLVendor
            .Parameters.Clear()
            .Parameters.AddWithValue("@Naper", txtNaper.Text)
            .Parameters.AddWithValue("@Web_ID", txtWeb_ID.Text)
            .Parameters.AddWithValue("@Unit", txtUnit.Text)
            .Parameters.AddWithValue("@Deskripsi", txtDes.Text)
            .Parameters.AddWithValue("@Alamat", txtAlamat.Text)
            .Parameters.AddWithValue("@Tel", txtTel.Text)
            .Parameters.AddWithValue("@WA", txtWA.Text)
            .Parameters.AddWithValue("@Promo", txtPromo.Text)

            Try
                .ExecuteNonQuery()
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
                CONN.Close()
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
                ' This is the only failure path that changes the flag. On success it keeps the
                ' "OK" set by CEK_TextBox.
                Text_Status = "Not OK"
            End Try
        End With
    End Sub

    Sub CEK_TextBox()
        ' Web_ID and WA may be left empty. Or evaluates every operand, which is harmless here
        ' because they only read text.
        If txtNaper.Text = "" Or txtUnit.Text = "" Or txtDes.Text = "" Or txtAlamat.Text = "" Or
            txtTel.Text = "" Or txtPromo.Text = "" Then
            Text_Status = "Not OK"
        Else
            Text_Status = "OK"
        End If
    End Sub

    Sub CLEAR_TEXT()
        txtNaper.Text = ""
        txtWeb_ID.Text = ""
        txtUnit.Text = ""
        txtDes.Text = ""
        txtAlamat.Text = ""
        txtTel.Text = ""
        txtWA.Text = ""
        txtPromo.Text = ""
    End Sub

    'LOAD-FORM
    Private Sub Vendors_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The form colour comes from the user settings.
        Me.BackColor = My.Settings.FormColour
        FIRST_LOAD()
    End Sub

    'CONTROLS
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        CEK_TextBox()

        If Text_Status = "OK" Then
            SQLVendor = "UPDATE System SET NamaPerusahaan=@Naper, Unit=@Unit, Deskripsi=@Deskripsi, Alamat=@Alamat, Tlp=@Tel, Promo=@Promo, Web_ID=@Web_ID, WA=@WA"
            UPDATE_Vendor()
            ' UPDATE_Vendor catches its own errors and sets Text_Status to "Not OK" when the update
            ' failed, so the clear, reload and LOG below run only after a successful update.
            If Text_Status <> "OK" Then Exit Sub
            ' The boxes are emptied first, and FIRST_LOAD then rebinds them to the values just
            ' written.
            CLEAR_TEXT()
            FIRST_LOAD()
            LOG("Edit", "Perusahaan", "", 0, "Modifikasi Data Perusahaan")
        Else
            MsgBox("Tidak Dapat Menyimpan. Data Belum Lengkap. Setiap Textbox Harus Terisi", MsgBoxStyle.Critical)
            Exit Sub

        End If
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

End Class
