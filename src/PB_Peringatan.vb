' Looks up one account's amounts, keeps a running total of them, and opens a report. Enter in the
' account box runs CEK_Nasabah, which fills the name and the Pokok, Bunga and Denda boxes, and
' then CEK_Kurang, which adds Kurang. Each amount box's TextChanged handler stores its value in a
' field and rebuilds Jumlah from all four fields. The order matters, because the total that
' CEK_Kurang writes only includes the parts that CEK_Nasabah wrote first. Both print buttons set
' the shared ReportType and open Report_Adm, inside MDI_Parent unless Mode is "Basic".
Imports System.Data.SqlClient

Public Class PB_Peringatan
    ''' <summary>
    ''' These fields hold the last numeric value of each amount box, and Jumlah holds their sum, so
    ''' every handler can rebuild the total without parsing the other boxes again. All of them start
    ''' at zero.
    ''' </summary>
    Dim Pokok As Double = 0
    Dim Bunga As Double = 0
    Dim Denda As Double = 0
    Dim Kurang As Double = 0
    Dim Jumlah As Double = 0

    ''' <summary>
    ''' Writing txtPokok, txtBunga and txtDenda fires their TextChanged handlers, which update the
    ''' fields and the total. When no row matches, the boxes keep the previous account's values. A
    ''' read or conversion error is shown with this method's name, and the connection is closed.
    ''' </summary>
    Sub CEK_Nasabah()
        cmdNasabah = New SqlCommand
        With cmdNasabah
            .Connection = CONN.Open
            .CommandText = "Select * From PIUTANG_B_Tunggakan_Bln_2 Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = cmdNasabah.ExecuteReader

                If Reader.Read Then
                    txtNama.Text = Reader.Item("Nama_Nasabah")
                    ' "###,##0" groups thousands and shows no decimals, so 1500000 appears as
                    ' 1,500,000.
                    txtPokok.Text = Format(CDec(Reader.Item("Pokok_Rp")), "###,##0")
                    txtBunga.Text = Format(CDec(Reader.Item("Bunga_Rp")), "###,##0")
                    txtDenda.Text = Format(CDec(Reader.Item("Denda")), "###,##0")
                    btnPrint.Focus()

                Else
                    MsgBox("Nasabah tidak ditemukan. tekan F5 untuk mencari!")
                End If

                CONN.Close()

            Catch ex As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    Sub CEK_Kurang()
        cmdNasabah = New SqlCommand
        With cmdNasabah
            .Connection = CONN.Open
            .CommandText = "Select (Jumlah) From Piutang_B_Kurang_Sum Where No_Rek=@No_Rek"
            .Parameters.AddWithValue("@No_Rek", txtNo_Rek.Text)
            Try
                Reader = cmdNasabah.ExecuteReader

                ' An account with no row here gets zero for Kurang, so the total still adds up.
                If Reader.Read Then
                    txtKurang.Text = Format(CDec(Reader.Item("Jumlah")), "###,##0")
                Else
                    txtKurang.Text = Format(CDec(0), "###,##0")
                End If
                ' The shortfall is part of the total, as the other parts are in their TextChanged.
                Kurang = txtKurang.Text
                ' For example, 1,000,000 + 50,000 + 10,000 + 5,000 gives 1,065,000.
                Jumlah = Pokok + Bunga + Denda + Kurang
                txtJumlah.Text = Format(CDec(Jumlah), "###,##0")
                btnPrint.Focus()
                CONN.Close()
            Catch ex As Exception
                MsgBox(Reflection.MethodInfo.GetCurrentMethod.Name + " " + ex.Message, MsgBoxStyle.Critical)
                CONN.Close()
            End Try
        End With
    End Sub

    Private Sub Periode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = My.Settings.FormColour

        ' Focus starts in the account box, since Enter there drives the lookups.
        txtNo_Rek.Select()
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ReportType = "PB Peringatan"

        With Report_Adm
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show() : .Focus()
        End With
    End Sub

    Private Sub txtNoRek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNo_Rek.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty box opens the search list instead of running a lookup.
            If txtNo_Rek.Text = "" Then
                btnCari.PerformClick()
            Else
                If My.Settings.AutoNum = True Then
                    ' With AutoNum on, a short number is padded with zeros to eight digits before
                    ' both lookups run, so 123 becomes 00000123.
                    txtNo_Rek.Text = txtNo_Rek.Text.PadLeft(8, "0"c)
                End If
                CEK_Nasabah() : CEK_Kurang()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            btnCari.PerformClick()
        End If
    End Sub

    Private Sub btnCari_Click(sender As System.Object, e As System.EventArgs) Handles btnCari.Click
        With PB_Nasabah_List
            .Status_Form = "From Peringatan"

            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show() : .Focus()
        End With
    End Sub

    Private Sub btnTutup_Click(sender As System.Object, e As System.EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub

    Private Sub txtPokok_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPokok.KeyDown
        ' Enter rewrites the box from the stored field, so text that never became numeric falls
        ' back to the last valid amount.
        If e.KeyCode = Keys.Enter Then
            txtPokok.Text = Format(CDec(Pokok), "###,##0")
        End If
    End Sub

    Private Sub txtPokok_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPokok.TextChanged
        ' Writing 0 fires this handler again, so a cleared box counts as zero in the total.
        If txtPokok.Text = "" Then
            txtPokok.Text = 0
        End If
        ' A part that is not a number yet, such as a lone "-", leaves the total as it was.
        If Not IsNumeric(txtPokok.Text) Then Exit Sub

        Pokok = txtPokok.Text
        Jumlah = Pokok + Bunga + Denda + Kurang

        txtJumlah.Text = Format(CDec(Jumlah), "###,##0")
    End Sub

    Private Sub txtBunga_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBunga.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBunga.Text = Format(CDec(Bunga), "###,##0")
        End If
    End Sub

    Private Sub txtBunga_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBunga.TextChanged
        ' Follows the same steps as txtPokok_TextChanged, but for Bunga.
        If txtBunga.Text = "" Then
            txtBunga.Text = 0
        End If
        If Not IsNumeric(txtBunga.Text) Then Exit Sub

        Bunga = txtBunga.Text

        Jumlah = Pokok + Bunga + Denda + Kurang
        txtJumlah.Text = Format(CDec(Jumlah), "###,##0")
    End Sub

    Private Sub txtDenda_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDenda.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDenda.Text = Format(CDec(Denda), "###,##0")
        End If
    End Sub

    Private Sub txtDenda_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDenda.TextChanged
        ' Follows the same steps as txtPokok_TextChanged, but for Denda.
        If txtDenda.Text = "" Then
            txtDenda.Text = 0
        End If
        If Not IsNumeric(txtDenda.Text) Then Exit Sub

        Denda = txtDenda.Text

        Jumlah = Pokok + Bunga + Denda + Kurang
        txtJumlah.Text = Format(CDec(Jumlah), "###,##0")
    End Sub

    Private Sub btnPrintAll_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintAll.Click
        ReportType = "PB Peringatan All"

        With Report_Adm
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            ' Bulan is set before Show, so the report form already has that value when it opens.
            .Bulan = txtBulan.Text
            .Show() : .Focus()
        End With
    End Sub
End Class
