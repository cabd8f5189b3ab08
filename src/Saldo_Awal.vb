' This form shows the starting balances of accounts from Akun_Daftar in two grids, one for CID 1
' (Aktiva) and one for CID 2 (Passiva), and totals each side. Each Get_ routine fills its DataSet,
' binds and formats its grid, then sums the side into a field; Get_Balance subtracts those two
' fields and colours the result. Loading and Refresh run both sides before Get_Balance, since it
' reads totals the SUM routines set. Clicking a grid row copies that row into Saldo_Update and
' shows it, and the form refuses to close while the totals differ.
Imports System.Data.SqlClient
Imports System.Data.Sql

Public Class Saldo_Awal
    Dim cmdAktiva As New SqlClient.SqlCommand
    Dim daAktiva As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' The DataSets live as long as the form and are refilled on each refresh, so they are cleared
    ''' before each Fill to keep rows from piling up.
    ''' </summary>
    Dim dsAktiva As New DataSet
    Dim dtAktiva As DataTable
    Dim cmdPassiva As New SqlClient.SqlCommand
    Dim daPassiva As SqlClient.SqlDataAdapter
    Dim dsPassiva As New DataSet
    Dim dtPassiva As DataTable
    ''' <summary>
    ''' The SUM routines set these totals; if their query throws, the empty Catch keeps the previous
    ''' value.
    ''' </summary>
    Dim Aktiva, Passiva As Double
    ''' <summary>
    ''' FormClosing reads this field, so it only changes when Get_Balance runs.
    ''' </summary>
    Dim Balance As Double

    Sub Select_Aktiva()
        With cmdAktiva
            .Connection = CONN.Open
            .CommandType = CommandType.Text
            ' The column order here (code, name, balance) is what the grid formatting and
            ' DG_Aktiva_to_Text rely on when they use indexes 0, 1 and 2.
            .CommandText = "Select (KodeAkun),(NamaAkun),(Saldo_Awal) From Akun_Daftar Where CID=1 Order By KodeAkun"
            daAktiva = New SqlDataAdapter(cmdAktiva)
            dsAktiva.Clear()
            daAktiva.Fill(dsAktiva, "MDT_Aktiva")
            CONN.Close()
            dtAktiva = dsAktiva.Tables("MDT_Aktiva")
        End With
    End Sub

    Sub DG_Aktiva()
        With DGAktiva
            .DataSource = dsAktiva.DefaultViewManager
            ' The DataMember must match the table name given to Fill, or the grid shows no rows.
            .DataMember = "MDT_Aktiva"
        End With
    End Sub

    Sub Format_DG_Aktiva()
        With DGAktiva
            ' The columns only exist after DG_Aktiva has bound the grid, which is why Get_Aktiva
            ' formats after binding.
            .Columns(0).Width = 70
            With .Columns(2)
                .Width = 100
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The zero in the last decimal place forces two decimals, so 1234.5 shows as
                ' 1,234.50 and 0 as 0.00, using the current culture's separators.
                .DefaultCellStyle.Format = "###,##0.#0"
            End With
        End With
    End Sub

    Sub SUM_Aktiva()
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "Select IsNull(Sum(Saldo_Awal),0) From Akun_Daftar Where CID=1"
            Try
                ' With no accounts on this side, SUM returns NULL, which the query turns into 0 so
                ' that Aktiva and the text show a zero total.
                Reader = .ExecuteReader
                ' The aggregate gives exactly one row, so this loop runs once.
                While Reader.Read
                    Aktiva = Reader.GetValue(0)
                    txtAktiva.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
                End While
            Catch ex As Exception
            End Try
            CONN.Close()
        End With
    End Sub

    Sub Get_Aktiva()
        Select_Aktiva()
        DG_Aktiva()
        Format_DG_Aktiva()
        SUM_Aktiva()
    End Sub

    Sub DG_Aktiva_to_Text()
        With Saldo_Update
            ' These lines read the current row directly; the click handler exits first when
            ' CurrentRow is Nothing.
            .txtKodeAkun.Text = DGAktiva.Item(0, DGAktiva.CurrentRow.Index).Value
            .txtNamaAkun.Text = DGAktiva.Item(1, DGAktiva.CurrentRow.Index).Value
            .txtAwal.Text = DGAktiva.Item(2, DGAktiva.CurrentRow.Index).Value
        End With
    End Sub

    Sub Select_Passiva()
        With cmdPassiva
            .Connection = CONN.Open
            .CommandType = CommandType.Text
            ' Same query as Select_Aktiva but for CID 2, with the same column order for the
            ' index-based code below.
            .CommandText = "Select (KodeAkun),(NamaAkun),(Saldo_Awal) From Akun_Daftar Where CID=2 Order By KodeAkun"
            daPassiva = New SqlDataAdapter(cmdPassiva)
            dsPassiva.Clear()
            daPassiva.Fill(dsPassiva, "MDT_Passiva")
            CONN.Close()
            dtPassiva = dsPassiva.Tables("MDT_Passiva")
        End With
    End Sub

    Sub DG_Passiva()
        With DGPassiva
            .DataSource = dsPassiva.DefaultViewManager
            .DataMember = "MDT_Passiva"
        End With
    End Sub

    Sub Format_DG_Passiva()
        With DGPassiva
            .Columns(0).Width = 70
            With .Columns(2)
                .Width = 100
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "###,##0.#0"
            End With
        End With
    End Sub

    Sub SUM_Passiva()
        Dim com As New SqlClient.SqlCommand
        With com
            .Connection = CONN.Open
            .CommandText = "Select IsNull(Sum(Saldo_Awal),0) From Akun_Daftar Where CID=2"
            Try
                ' The same NULL case as in SUM_Aktiva applies here and gives Passiva a zero total.
                Reader = .ExecuteReader
                While Reader.Read
                    ' Passiva gets the same single-row total as Aktiva does in SUM_Aktiva.
                    Passiva = Reader.GetValue(0)
                    txtPassiva.Text = Format(CDec(Reader.GetValue(0)), "###,##0.#0")
                End While
            Catch ex As Exception
            End Try
            CONN.Close()
        End With
    End Sub

    Sub Get_Passiva()
        Select_Passiva()
        DG_Passiva()
        Format_DG_Passiva()
        SUM_Passiva()
    End Sub

    Sub DG_Passiva_to_Text()
        With Saldo_Update
            .txtKodeAkun.Text = DGPassiva.Item(0, DGPassiva.CurrentRow.Index).Value
            .txtNamaAkun.Text = DGPassiva.Item(1, DGPassiva.CurrentRow.Index).Value
            .txtAwal.Text = DGPassiva.Item(2, DGPassiva.CurrentRow.Index).Value
        End With
    End Sub

    Sub Get_Balance()
        ' For example, Aktiva 500 and Passiva 300 give 200, which turns the box red; equal totals
        ' give 0 and the box turns Aquamarine.
        Balance = Aktiva - Passiva
        txtBalance.Text = Format(CDec(Balance), "###,##0.#0")
        ' Any difference counts, since this compares the Double to zero exactly.
        If Balance < 0 Or Balance > 0 Then
            txtBalance.BackColor = Color.Red
        Else
            txtBalance.BackColor = Color.Aquamarine
        End If
    End Sub

    Private Sub Saldo_Awal_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Balance is only updated by load and Refresh, so edits made elsewhere count here only
        ' once Refresh has run.
        If Balance > 0 Or Balance < 0 Then
            MsgBox("Saldo Awal Belum Balance. Form Tidak Bisa Ditutup", MsgBoxStyle.Critical)
            e.Cancel = True
        End If
    End Sub

    Private Sub Saldo_Awal_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        ' A theme name not listed here leaves the background as the form already had it.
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
        ' Both sides must load before Get_Balance, because it uses the Aktiva and Passiva fields
        ' they set.
        Get_Aktiva()
        Get_Passiva()
        Get_Balance()
    End Sub

    Private Sub DGAktiva_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGAktiva.CellMouseClick
        If DGAktiva.CurrentRow Is Nothing Then Exit Sub
        DG_Aktiva_to_Text()
        With Saldo_Update
            ' The form is attached to MDI_Parent only when Mode is not "Basic"; otherwise it opens
            ' as a separate window.
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DGPassiva_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGPassiva.CellMouseClick
        If DGPassiva.CurrentRow Is Nothing Then Exit Sub
        DG_Passiva_to_Text()
        With Saldo_Update
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTree.Click
        With Account
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refresh is the only way after load to recompute Balance, so it is also what lets the
        ' form close once the totals agree.
        Get_Aktiva()
        Get_Passiva()
        Get_Balance()
    End Sub
End Class
