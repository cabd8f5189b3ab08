' Lists the Jurnal_Head rows of one transaction type for a chosen date range in the grid DG, and
' opens one of four transaction forms to create or edit an entry. Refresh puts a query into the
' shared StrSQLJurnal_Head, SELECT_Jurnal_Head fills the shared dsJurnal_Head from it, and
' DG_Jurnal_Head binds and formats the grid. A double-click on an open entry marks the target form
' for editing, copies the row's number and date into it, copies its detail rows into
' Jurnal_Detail_Temp, then shows the form and calls After_Submit. List_Type picks the form in
' every branch, and a value other than the four handled ones does nothing.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridViewContentAlignment
Imports System.Windows.Forms
Imports System.Globalization.DateTimeFormatInfo


Public Class List_Transaksi
    Public Jenis_Trx As String

#Region "Procedure"
    ''' <summary>
    ''' Runs whatever SQL is in StrSQLJurnal_Head, so the caller must set it first, as
    ''' btnRefresh_Click does. The connection is closed on both the success and the error path. On
    ''' failure only a message appears and dtJurnal_Head keeps its earlier table.
    ''' </summary>
    Sub SELECT_Jurnal_Head()
        Try
            cmdJurnal_Head = New SqlClient.SqlCommand
            cmdJurnal_Head.Connection = CONN.Open

            cmdJurnal_Head.CommandType = CommandType.Text
            cmdJurnal_Head.CommandText = StrSQLJurnal_Head
            daJurnal_Head = New SqlClient.SqlDataAdapter(cmdJurnal_Head)

            ' Clearing first keeps the rows of an earlier date range from mixing with the new
            ' result.
            dsJurnal_Head.Clear()
            daJurnal_Head.Fill(dsJurnal_Head, "MDT_Jurnal_Head")

            CONN.Close()
            dtJurnal_Head = dsJurnal_Head.Tables("MDT_Jurnal_Head")
        Catch ex As Exception
            MsgBox("Program error" & ex.Message)
            CONN.Close()
        End Try
    End Sub

    Sub DG_Jurnal_Head()
        With DG
            ' The grid finds the table by name through the view manager, so DataMember must match
            ' the table name given to Fill.
            .DataSource = dsJurnal_Head.DefaultViewManager
            .DataMember = "MDT_Jurnal_Head"
        End With

        FORMAT_DG()
    End Sub

    ''' <summary>
    ''' Deletes the head row whose No_Trx is column 0 of the grid's current row, so a row must be
    ''' selected. The command is built before the Try, so an error there is not caught by it.
    ''' </summary>
    Sub DEL_Jurnal_Head()
        Dim Cmd As New SqlCommand

        With Cmd
            .Connection = CONN.Open
            .CommandText = "DELETE FROM Jurnal_Head WHERE No_Trx=@No_Trx"
            .Parameters.Clear()
            .Parameters.AddWithValue("@No_Trx", DG.Item(0, DG.CurrentRow.Index).Value)
        End With
        Try
            Cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name() & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Relies on the column order returned by Select *, and the other methods also read column 0 as
    ''' No_Trx, column 1 as the date and column 4 as the closed flag. The amount format adds group
    ''' separators and shows up to two decimals, so 1234567.5 shows as 1,234,567.5 and 1000 as
    ''' 1,000.
    ''' </summary>
    Sub FORMAT_DG()
        With DG
            .Columns(0).Width = 80
            .Columns(1).Width = 70
            .Columns(2).Visible = False


            With .Columns(3)
                .Width = 185
                .DefaultCellStyle.Alignment = MiddleRight
                .DefaultCellStyle.Format = "###,##0.##"
            End With

        End With

    End Sub

    Sub DG_to_TEXT()
        ' Copies the number from column 0 and the date from column 1 of the current row into the
        ' form that matches List_Type. Column 1 must hold a date for the date picker to accept it.
        Select Case List_Type
            Case "BKK"
                With Transaksi_Kas_Keluar
                    .txtNo.Text = DG.Item(0, DG.CurrentRow.Index).Value
                    .dtTanggal.Value = DG.Item(1, DG.CurrentRow.Index).Value

                End With
            Case "BKM"
                With Transaksi_Kas_Masuk
                    .txtNo.Text = DG.Item(0, DG.CurrentRow.Index).Value
                    .dtTanggal.Value = DG.Item(1, DG.CurrentRow.Index).Value

                End With
            Case "MUT"
                With Transaksi_Mutasi
                    .txtNo.Text = DG.Item(0, DG.CurrentRow.Index).Value
                    .dtTanggal.Value = DG.Item(1, DG.CurrentRow.Index).Value

                End With
            Case "JUM"
                With Transaksi_Jurnal
                    .txtNo.Text = DG.Item(0, DG.CurrentRow.Index).Value
                    .dtTanggal.Value = DG.Item(1, DG.CurrentRow.Index).Value

                End With

        End Select
    End Sub

    ''' <summary>
    ''' Copies the selected transaction's Jurnal_Detail rows into Jurnal_Detail_Temp with a single
    ''' INSERT ... SELECT, so the rows never pass through the client. Nothing here clears
    ''' Jurnal_Detail_Temp first.
    ''' </summary>
    Sub Detail_To_Temp()
        Dim Cmd As New SqlCommand

        With Cmd
            .Connection = CONN.Open
            .CommandText = "Insert Into Jurnal_Detail_Temp (No_Trx,Tanggal,Idx,KodeAkun,NamaAkun,Debet,Kredit,Keterangan)" & _
                           "SELECT No_Trx,Tanggal,Idx, KodeAkun, NamaAkun,Debet, Kredit, Keterangan " & _
                           "FROM Jurnal_Detail WHERE No_Trx=@No_Trx"
            .Parameters.AddWithValue("@No_Trx", DG.Item(0, DG.CurrentRow.Index).Value)

        End With
        Try
            Cmd.ExecuteNonQuery()
            CONN.Close()
        Catch ex As Exception
            MsgBox(System.Reflection.MethodInfo.GetCurrentMethod.Name() & " " & ex.Message, MsgBoxStyle.Critical)
            CONN.Close()
        End Try
    End Sub
#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Both dates use .Date and the "s" format, which gives a sortable text with the time at
        ' 00:00:00. So if the end date is the 7th, it becomes the 7th at 00:00:00, and a row on
        ' the 7th with a later time falls outside BETWEEN.
        StrSQLJurnal_Head = "Select * From Jurnal_Head Where Tanggal BETWEEN '" & dtDari.Value.Date.ToString("s") & "' AND '" & dtSampai.Value.Date.ToString("s") & "' AND " & _
                    "Jenis_Trx='" & List_Type & "' Order By No_Trx"
        SELECT_Jurnal_Head()
        DG_Jurnal_Head()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks the matching form with Status "New" and shows it. In any mode other than "Basic" the
    ''' form is made a child of MDI_Parent.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Select Case List_Type
            Case "BKK"
                With Transaksi_Kas_Keluar

                    .Status = "New"

                    If Not Mode = "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "BKM"
                With Transaksi_Kas_Masuk

                    .Status = "New"

                    If Not Mode = "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "MUT"
                With Transaksi_Mutasi

                    .Status = "New"

                    If Not Mode = "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With
            Case "JUM"
                With Transaksi_Jurnal

                    .Status = "New"

                    If Not Mode = "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                End With

        End Select
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        ' Without a current row the reads of DG.Item below would fail, so the handler stops here.
        If DG.CurrentRow Is Nothing Then Exit Sub
        ' A True value in column 4 marks the transaction as closed, so a message is shown and no
        ' form opens.
        If DG.Item(4, DG.CurrentRow.Index).Value = True Then
            MsgBox("Transaksi Ini Telah Ditutup. Batalkan Tutup Buku Untuk Melakukan Perubahan")
            Exit Sub
        Else
            Select Case List_Type
                Case "BKK"
                    With Transaksi_Kas_Keluar

                        ' Status, header fields and temp detail rows are all in place before Show
                        ' and After_Submit run, so the form opens already holding the selected
                        ' transaction.
                        .Status = "Edit"

                        If Not Mode = "Basic" Then .MdiParent = MDI_Parent
                        DG_to_TEXT()
                        Detail_To_Temp()
                        .Show()

                        .After_Submit()
                        .Focus()
                    End With
                Case "BKM"
                    With Transaksi_Kas_Masuk

                        .Status = "Edit"

                        If Not Mode = "Basic" Then .MdiParent = MDI_Parent

                        DG_to_TEXT()
                        Detail_To_Temp()
                        .Show()

                        .After_Submit()
                        .Focus()
                    End With
                Case "MUT"
                    With Transaksi_Mutasi

                        .Status = "Edit"

                        If Not Mode = "Basic" Then .MdiParent = MDI_Parent

                        DG_to_TEXT()
                        Detail_To_Temp()
                        .Show()

                        .After_Submit()
                        .Focus()
                    End With
                Case "JUM"
                    With Transaksi_Jurnal

                        .Status = "Edit"

                        If Not Mode = "Basic" Then .MdiParent = MDI_Parent

                        DG_to_TEXT()
                        Detail_To_Temp()
                        .Show()

                        .After_Submit()
                        .Focus()
                    End With


            End Select
        End If
    End Sub

    Private Sub List_Transaksi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Allows a BackColor with transparency from the saved FormColour setting.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        ' A theme name that matches none of the branches leaves the background image as it is.
        ' "Green Doted" tiles its image, while the other image themes stretch theirs.
        If My.Settings.Theme = "Silver" Then
            Me.BackgroundImage = My.Resources.Silver
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Light Blue" Then
            Me.BackgroundImage = My.Resources.Light_Blue
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Green Doted" Then
            Me.BackgroundImage = My.Resources.Green_Doted
            Me.BackgroundImageLayout = ImageLayout.Tile

        ElseIf My.Settings.Theme = "Pink" Then
            Me.BackgroundImage = My.Resources.Pink
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Yellow" Then
            Me.BackgroundImage = My.Resources.Yellow
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "Violet" Then
            Me.BackgroundImage = My.Resources.Violet
            Me.BackgroundImageLayout = ImageLayout.Stretch

        ElseIf My.Settings.Theme = "None" Then

            Me.BackgroundImage = Nothing
        End If
    End Sub

    Private Sub mnuInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsert.Click
        ' The menu items reuse the button handlers through PerformClick, so the menu and the
        ' buttons behave the same.
        btnNew.PerformClick()
    End Sub

    Private Sub mnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRefresh.Click
        btnRefresh.PerformClick()
    End Sub
End Class
