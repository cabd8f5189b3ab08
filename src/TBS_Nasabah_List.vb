''' <summary>
''' Savings account list (TBS_Nasabah with the customer's name). Opened from a form's search button,
''' Status_Form names that form: a picked account goes into its box, its CEK_ routines run and the
''' list closes. Opened from the menu, it opens TBS_Nasabah for a new or the picked account, and
''' holds chkAktif for the "TBS Daftar Nasabah" reports.
''' Search, refresh and print are Rekening_List's.
''' </summary>
Public Class TBS_Nasabah_List
    Inherits Rekening_List

    Public Sub New()
        MyBase.New("TBS_Nasabah", "T", "T.No_Rek, N.Nama_Nasabah, N.Alamat, T.Jenis, T.Kolektor, T.Aktif", "TBS Daftar Nasabah")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the same routines as Enter in the caller's box, in the same order.
    ''' </summary>
    Public Overrides Sub DG_CLICK()
        If DG.CurrentRow Is Nothing Then Exit Sub
        Dim No_Rek As String = CType(DG.CurrentRow.DataBoundItem, DataRowView)("No_Rek").ToString
        Select Case Status_Form
            Case "From Transaksi"
                With TBS_Transaksi
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_TTD()
                    .CEK_Jaminan()
                End With
            Case "From Tf"
                TBS_Transaksi.txtNo_Rek_Tf.Text = No_Rek
                TBS_Transaksi.CEK_Rekening_Tf()
            Case "From Transaksi Kolektif"
                With TBS_Transaksi_Kolektif
                    .txtNo_Rek.Text = No_Rek
                    .Cek_Double_Trx()
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_Jaminan()
                End With
            Case "From Tf Kolektif"
                TBS_Transaksi_Kolektif.txtNo_Rek_Tf.Text = No_Rek
                TBS_Transaksi_Kolektif.CEK_Rekening_Tf()
            Case "From PB"
                PB_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From TBJ"
                TBJ_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From TBB"
                TBB_Nasabah.txtTBS_Rek.Text = No_Rek
            Case "From MoPul"
                With MoPul
                    .txtNo_Rek.Text = No_Rek
                    .CEK_Rekening()
                    .CEK_Nasabah()
                    .CEK_Jaminan()
                End With
            Case "From TBS Transaksi Per Nasabah"
                With TBS_Transaksi_Per_Nasabah
                    .txtNo_Rek.Text = No_Rek
                    If Mode <> "Basic" Then .MdiParent = MDI_Parent
                    .Show()
                    .Focus()
                    .CEK_Nasabah()
                End With
            Case Else
                With TBS_Nasabah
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
        With TBS_Nasabah
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
