''' <summary>
''' Overdraft account list (KRK_Nasabah with the customer's name). Opened from a form's search
''' button, Status_Form names that form: a picked account goes into its txtNo_Rek, its CEK_ routines
''' run and the list closes. Opened from the menu, it opens KRK_Nasabah for a new or the picked
''' account, and holds chkAktif for the "KRK Daftar Nasabah" reports.
''' Search, refresh and print are Rekening_List's.
''' </summary>
Public Class KRK_Nasabah_List
    Inherits Rekening_List

    Public Sub New()
        MyBase.New("KRK_Nasabah", "K", "K.No_Rek, N.Nama_Nasabah, N.Alamat, K.[Limit], K.Tgl_Buka, K.JT, K.Aktif", "KRK Daftar Nasabah")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the same routines as Enter in the caller's box, in the same order.
    ''' </summary>
    Public Overrides Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        Select Case Status_Form
            Case "From Perpanjang"
                With KRK_Perpanjang
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                End With
            Case "From Transaksi"
                KRK_Transaksi.txtNo_Rek.Text = No_Rek
                KRK_Transaksi.CEK_Rekening()
            Case Else
                With KRK_Nasabah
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

    Protected Overrides Sub Rekening_Baru()
        With KRK_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
