' Loads every row of the Wilayah table into a DataSet and binds it to the grid DG, then reloads
' and rebinds after each save or delete. Picking a row by double-click or Enter goes through
' GET_CODE. It either records the row's code in KodeWil and opens Reports_General, or copies the
' code and name into the two edit boxes. Saving checks for a duplicate name and then updates or
' inserts by code; deleting removes the row whose code is in txtKode. Every database step uses the
' connection that CONN.Open returns, and the steps share the outside ReportType, Msg, Reader and
' Mode variables.
Imports System
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Lists the regions and lets staff add, change or delete them. Source decides whether picking a
''' row opens a per-region report or loads the row into the edit boxes.
''' </summary>
Public Class Wilayah

    ''' <summary>
    ''' Set by the caller before the form is used and compared as exact strings in GET_CODE; any
    ''' other value, including Nothing, gives the edit behaviour.
    ''' </summary>
    Public Source As String
    ''' <summary>
    ''' After a pick from a report Source, holds the column-0 code of the current grid row.
    ''' </summary>
    Public KodeWil As String

    ''' <summary>
    ''' Rebuilt on every reload; only the DataSet is kept between reloads.
    ''' </summary>
    Private cmdWilayah As SqlCommand
    Private daWilayah As SqlDataAdapter
    ''' <summary>
    ''' Kept for the form's lifetime because the grid stays bound to its default view manager.
    ''' </summary>
    Private dsWilayah As New DataSet
    Private dtWilayah As New DataTable
    Public Sub SELECT_Wilayah()
        Try
            cmdWilayah = New SqlCommand
            cmdWilayah.Connection = CONN.Open
            cmdWilayah.CommandType = CommandType.Text
            cmdWilayah.CommandText = "SELECT * FROM Wilayah"

            daWilayah = New SqlDataAdapter(cmdWilayah)
            ' Clearing first makes a reload replace the rows rather than add them a second time.
            dsWilayah.Clear()
            daWilayah.Fill(dsWilayah, "MDT_Wilayah")
            CONN.Close()
            dtWilayah = dsWilayah.Tables("MDT_Wilayah")
        Catch ex As Exception
            ' On failure the message is shown and the grid keeps the rows from the last good fill.
            MsgBox("Program error" & ex.Message)
            CONN.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The "MDT_Wilayah" table only exists after SELECT_Wilayah has filled it at least once, so
    ''' this call must come after that fill.
    ''' </summary>
    Public Sub DG_Wilayah()
        With DG
            .DataSource = dsWilayah.DefaultViewManager
            .DataMember = "MDT_Wilayah"
        End With
    End Sub
    Public Sub GET_CODE()
        Try
            If Source = "Laporan Klasifikasi" Then
                ' Column 0 is taken as the code and column 1 as the name, which follows the column
                ' order that SELECT * returns.
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "PB Kaslifikasi Detail Wilayah"
                With Reports_General
                    ' In "Basic" mode the report form is shown on its own rather than as a child
                    ' of MDI_Parent.
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            ElseIf Source = "PB Angsuran Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "PB Angsuran Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With

            ElseIf Source = "KRK Transaksi Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "KRK Transaksi Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            ElseIf Source = "KRK Transaksi Bunga Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "KRK Transaksi Bunga Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With

            ElseIf Source = "TBS Transaksi Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "TBS Transaksi Per Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            ElseIf Source = "TBS Bunga Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "TBS Bunga Per Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            ElseIf Source = "TBB Transaksi Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "TBB Transaksi Per Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            ElseIf Source = "TBB Bunga Per Wilayah" Then
                KodeWil = DG.Item(0, DG.CurrentRow.Index).Value
                ReportType = "TBB Bunga Per Wilayah"
                With Reports_General
                    If Mode <> "Basic" Then
                        .MdiParent = MDI_Parent
                    End If
                    .Show()
                    .Focus()
                End With
            Else
                ' Edit mode: with the code in txtKode, a later Save updates this row and a Delete
                ' removes it.
                txtKode.Text = DG.Item(0, DG.CurrentRow.Index).Value
                txtWilayah.Text = DG.Item(1, DG.CurrentRow.Index).Value
            End If
        Catch ex As Exception
            ' When no row is current, the CurrentRow access throws and ends here; the boxes and
            ' KodeWil stay unchanged.
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Wilayah_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The code box gets focus first, and the grid is then filled and bound.
        txtKode.Select()
        SELECT_Wilayah()
        DG_Wilayah()
    End Sub

    Private Sub btnTutup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub btnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHapus.Click
        ' Only Yes continues; No and Cancel both leave the table unchanged.
        Msg = MsgBox("Hapus Wilayah " & txtWilayah.Text & "?", MsgBoxStyle.YesNoCancel Or vbQuestion)
        If Msg = vbNo Then
            Exit Sub
        ElseIf Msg = vbCancel Then
            Exit Sub
        End If
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .CommandText = "DELETE FROM Wilayah WHERE Kode=@Kode"
            ' The row is chosen by whatever code is in txtKode, not by the grid's selected row.
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A refused delete keeps the region on screen.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & " " & ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
                Exit Sub
            End Try
        End With
        ' After a delete succeeds, the grid is reloaded and both boxes are cleared for the next
        ' entry.
        SELECT_Wilayah()
        DG_Wilayah()
        txtKode.Text = ""
        txtWilayah.Text = ""
    End Sub

    Private Sub btnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatal.Click
        ' Clears only the name; the code box keeps its value.
        txtWilayah.Text = ""
    End Sub

    Private Sub btnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimpan.Click
        Dim cmdCekKetBerita As New SqlCommand
        With cmdCekKetBerita
            .Connection = CONN.Open
            ' A row whose Wilayah equals the typed region name blocks the save. If this check
            ' throws, the exception is ignored and the save still runs.
            .CommandText = "SELECT * FROM Wilayah WHERE Wilayah=@Wilayah"
            .Parameters.AddWithValue("@Wilayah", txtWilayah.Text)
            Try
                Reader = cmdCekKetBerita.ExecuteReader
                ' The check is by name alone, so re-saving an existing code with its current name
                ' is also blocked. Example: with row (01, Utara), saving 01 with Utara shows the
                ' message and changes nothing.
                If Reader.Read Then
                    MsgBox("Sektor Sudah Ada. Masukkan Sektor Lain", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End With

        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            ' An existing code gets the new name; a new code is inserted. No column list is given,
            ' so the table must have exactly two columns in the order code, name.
            .CommandText = "IF EXISTS (SELECT * FROM Wilayah WHERE Kode=@Kode) BEGIN UPDATE Wilayah SET Wilayah=@Wilayah WHERE Kode=@Kode END ELSE INSERT INTO Wilayah VALUES(@Kode,@Wilayah)"
            .Parameters.AddWithValue("@Kode", txtKode.Text)
            .Parameters.AddWithValue("@Wilayah", txtWilayah.Text)
            ' This call sits outside any Try, so an error here leaves the handler before the log
            ' and refresh steps.
            .ExecuteNonQuery()
            ' Reached only if the save did not throw.
            Call LOG("Edit/Insert", "Wilayah", txtKode.Text, 0, txtWilayah.Text)
        End With
        SELECT_Wilayah()
        DG_Wilayah()
        txtKode.Text = ""
        txtWilayah.Text = ""
    End Sub

    ''' <summary>
    ''' A double-click follows the same Source-dependent path as pressing Enter.
    ''' </summary>
    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        GET_CODE()
    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        If e.KeyCode = Keys.Enter Then
            GET_CODE()
        ElseIf e.KeyCode = Keys.Delete Then
            ' GET_CODE runs first so that in edit mode the selected row's code is in txtKode
            ' before the delete asks for confirmation. In a report Source, GET_CODE opens the
            ' report instead, and the delete uses whatever code txtKode already holds.
            GET_CODE()
            btnHapus.PerformClick()
        End If
    End Sub

    Private Sub txtSektor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWilayah.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtWilayah.Text = "" Then
                Exit Sub
            Else
                ' Enter only moves focus to the Save button; it does not save.
                btnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub txtKode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKode.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty code box does nothing, so the name box is reached only once a code
            ' is typed.
            If txtKode.Text = "" Then
                Exit Sub
            Else
                txtWilayah.Select()
            End If
        End If
    End Sub

End Class
