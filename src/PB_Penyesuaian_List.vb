''' <summary>
''' Lists the payments recorded on old loans (PIUTANG_B_Header rows that PB_Penyesuaian saves with
''' Jurnal_ID 'Data Lama') between dtDari and dtSampai and opens PB_Penyesuaian for a new one.
''' The list is Daftar_Periode's.
''' </summary>
Public Class PB_Penyesuaian_List
    Inherits Daftar_Periode

    Public Sub New()
        MyBase.New("SELECT No_Trx,No_Rek,No_Angsuran,Tgl_Bayar,Tgl_Angsuran,Pokok,Bunga,Denda,Jumlah,User_ID FROM PIUTANG_B_Header " & _
                   "WHERE Jurnal_ID='Data Lama' AND Tgl_Bayar BETWEEN @Dari AND @Sampai ORDER BY No_Trx", "SELECT_Penyesuaian")
        Me.Name = "PB_Penyesuaian_List"
        Me.Text = "Penyesuaian Data Kredit Lama"
    End Sub

    Protected Overrides Sub Baru()
        With PB_Penyesuaian
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
