''' <summary>
''' Deposit list (TBJ_Nasabah with the customer's name). Opened from TBJ_Transaksi's search button
''' (Status_Form "From Transaksi") a picked deposit goes into its txtNo_Rek and the list closes.
''' Opened from the menu, it opens TBJ_Nasabah for a new or the picked deposit, holds chkLunas for
''' the "TBJ Daftar Nasabah" report, and pays out a deposit's monthly interest (btnTarikBunga).
''' Search, refresh and print are Rekening_List's.
''' </summary>
Public Class TBJ_Nasabah_List
    Inherits Rekening_List

    ''' <summary>
    ''' "From Menu" when the interest menu opened the list: btnTarikBunga then asks for a deposit
    ''' first, and the next pick pays its interest.
    ''' </summary>
    Public Status_Transaksi As String

    Public Sub New()
        MyBase.New("TBJ_Nasabah", "T", "T.No_Rek, N.Nama_Nasabah, N.Alamat, T.Simpanan, T.Suku_Bunga, T.Tahunan, T.Tgl_Simpan, T.JW", "TBJ Daftar Nasabah")
        InitializeComponent()
    End Sub

    Public Overrides Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        Select Case Status_Form
            Case "From Transaksi"
                With TBJ_Transaksi
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                End With
            Case "Tarik Bunga"
                TARIK_BUNGA()
                Exit Sub
            Case Else
                With TBJ_Nasabah
                    .Status = "Edit"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                End With
                Exit Sub
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' One month's interest of the current deposit, after a confirmation, as a TBJ_Bunga_Auto row
    ''' with the deposit's savings account (TBS_Rek). The rate is per year when Tahunan is 1, else
    ''' per month; tax (TBJ_Pajak percent) is taken only from interest above TBJ_Pajak_Min.
    ''' </summary>
    Public Sub TARIK_BUNGA()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim Row As DataRowView = DG.CurrentRow.DataBoundItem
        Dim Bunga As Decimal = Row("Simpanan") * Row("Suku_Bunga") / 100
        If Row("Tahunan") = 1 Then Bunga = Bunga / 12
        Bunga = Math.Round(Bunga, 2)
        Dim Pajak As Decimal = 0
        If Bunga > My.Settings.TBJ_Pajak_Min Then Pajak = Math.Round(Bunga * CDec(MDI_Parent.Pajak_Bunga_Deposito) / 100, 2)
        Msg = MsgBox("Tarik Bunga Deposito " & Row("No_Rek") & " AN. " & Row("Nama_Nasabah") & " Sebesar " & Format(Bunga, "###,##0") & _
            ", Pajak " & Format(Pajak, "###,##0") & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If Msg <> MsgBoxResult.Yes Then Exit Sub

        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Date.Today, "yyMMdd")
        Dim CMD As New SqlCommand("SELECT MAX([No_Trx]) AS MaxID FROM TBJ_Bunga_Auto WHERE No_Trx LIKE @Prefix", CONN.Open)
        CMD.Parameters.AddWithValue("@Prefix", Prefix & "%")
        Dim MaxID As Object = CMD.ExecuteScalar
        Dim Urut As Integer = 1
        If MaxID IsNot Nothing AndAlso MaxID IsNot DBNull.Value Then Urut = CInt(CStr(MaxID).Substring(Prefix.Length)) + 1
        Dim No_Trx As String = Prefix & Format(Urut, "0000")
        With New SqlCommand
            .Connection = CONN.Open
            .CommandText = "INSERT INTO TBJ_Bunga_Auto (No_Trx,No_Rek,Tgl_Trx,Bunga,Pajak,TBS_Rek,Jurnal_ID,User_ID) " & _
                "SELECT @No_Trx,No_Rek,@Tgl_Trx,@Bunga,@Pajak,TBS_Rek,@Jurnal_ID,@User_ID FROM TBJ_Nasabah WHERE No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Trx", No_Trx)
            .Parameters.AddWithValue("@No_Rek", Row("No_Rek"))
            .Parameters.AddWithValue("@Tgl_Trx", Date.Today.Date)
            .Parameters.AddWithValue("@Bunga", Bunga)
            .Parameters.AddWithValue("@Pajak", Pajak)
            .Parameters.AddWithValue("@Jurnal_ID", "Auto")
            .Parameters.AddWithValue("@User_ID", User_ID)
            Try
                .ExecuteNonQuery()
                CONN.Close()
                Fungsi.LOG("Insert", "Penarikan Bunga Deposito", No_Trx, Bunga, Row("No_Rek").ToString)
                MsgBox("Data Tersimpan", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & " " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
        CONN.Close()
    End Sub

    Private Sub btnTarikBunga_Click(sender As Object, e As EventArgs) Handles btnTarikBunga.Click
        If Status_Transaksi = "From Menu" Then
            Status_Transaksi = ""
            Status_Form = "Tarik Bunga"
            MsgBox("Silahkan Pilih Deposito Yang Akan Ditarik Bunganya.", MsgBoxStyle.Information)
            txtCari.Select()
        Else
            TARIK_BUNGA()
        End If
    End Sub

    Protected Overrides Sub Rekening_Baru()
        With TBJ_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
