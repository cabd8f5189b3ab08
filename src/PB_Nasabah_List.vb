''' <summary>
''' Loan account list (PIUTANG_B_Nasabah with the customer's name). Opened from a form's search
''' button, Status_Form names that form: a picked loan goes into its txtNo_Rek, its CEK_ routines run
''' and the list closes. Opened from the menu, it opens PB_Nasabah for a new or the picked loan, and
''' holds chkLunas and cboAnggota for the "PB Daftar ..." reports.
''' Search, refresh and print are Rekening_List's.
''' </summary>
Public Class PB_Nasabah_List
    Inherits Rekening_List

    Public Sub New()
        MyBase.New("PIUTANG_B_Nasabah", "P", "P.No_Rek, N.Nama_Nasabah, N.Alamat, P.Pinjaman, P.Realisasi, P.JW", "PB Daftar Nasabah")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the same routines as Enter in the caller's box, in the same order.
    ''' </summary>
    Public Overrides Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        Select Case Status_Form
            Case "Penyesuaian"
                With PB_Penyesuaian
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Nasabah()
                    If .txtNama.Text <> "" Then
                        .SELECT_Piutang_B_Head()
                        .DG_Piutang_B_Head()
                        .FORMAT_DG()
                    End If
                End With
            Case "From Peringatan"
                PB_Peringatan.txtNo_Rek.Text = No_Rek
                PB_Peringatan.CEK_Nasabah()
                PB_Peringatan.CEK_Kurang()
            Case "From Perpanjang"
                PB_Perpanjang.txtNo_Rek.Text = No_Rek
                PB_Perpanjang.CEK_Rekening()
                PB_Perpanjang.CEK_Nasabah()
            Case "From Topup"
                PB_Topup.txtNo_Rek.Text = No_Rek
                PB_Topup.CEK_Rekening()
                PB_Topup.CEK_Nasabah()
            Case "From Angsuran"
                PB_Angsuran.txtNo_Rek.Text = No_Rek
                PB_Angsuran.CEK_Rekening()
            Case "From Transaksi TB"
                TB_Transaksi_Penarikan.txtNo_Rek.Text = No_Rek
                TB_Transaksi_Penarikan.CEK_Rekening()
                TB_Transaksi_Penarikan.CEK_Nasabah()
            Case Else
                With PB_Nasabah
                    .Status = "Edit"
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                End With
                Exit Sub
        End Select
        Me.Close()
    End Sub

    Protected Overrides Sub Rekening_Baru()
        With PB_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
