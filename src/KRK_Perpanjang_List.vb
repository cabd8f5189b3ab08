''' <summary>
''' Lists the overdraft renewals and limit changes (KRK_Perpanjang) between dtDari and dtSampai and
''' opens KRK_Perpanjang for a new one. The list is Daftar_Periode's.
''' </summary>
Public Class KRK_Perpanjang_List
    Inherits Daftar_Periode

    Public Sub New()
        MyBase.New("SELECT * FROM KRK_Perpanjang WHERE Tgl_Trx BETWEEN @Dari AND @Sampai ORDER BY No_Trx", "SELECT_KRK_Perpanjang")
        Me.Name = "KRK_Perpanjang_List"
        Me.Text = "Perpanjangan Rekening Koran"
    End Sub

    Protected Overrides Sub Baru()
        With KRK_Perpanjang
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
