''' <summary>
''' Term-savings account list (TBB_Nasabah with the customer's name), opened from the menu: it
''' opens TBB_Nasabah for a new or the picked account, and holds chkAktif for the "TBB Daftar
''' Nasabah" reports.
''' Search, refresh and print are Rekening_List's.
''' </summary>
Public Class TBB_Nasabah_List
    Inherits Rekening_List

    Public Sub New()
        MyBase.New("TBB_Nasabah", "T", "T.No_Rek, N.Nama_Nasabah, N.Alamat, T.Jenis, T.Premi, T.Tgl_Buka, T.JT, T.Aktif", "TBB Daftar Nasabah")
        InitializeComponent()
    End Sub

    Public Overrides Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        With TBB_Nasabah
            .Status = "Edit"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
            .txtNo_Rek.Text = No_Rek
            .CEK_Rekening()
        End With
    End Sub

    Protected Overrides Sub Rekening_Baru()
        With TBB_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
