''' <summary>
''' List of term-savings transactions in a period, optionally of one account; Status_Transaksi
''' "Bunga" narrows it to interest postings. It holds dtDari, dtSampai and txtNo_Rek that
''' Reports_General reads while its report prints. The list is Tabungan_Transaksi_List's.
''' </summary>
Public Class TBB_Transaksi_List
    Inherits Tabungan_Transaksi_List

    Public Sub New()
        MyBase.New("TBB", "", "TBB Transaksi", "TBB Bunga")
        Me.Name = "TBB_Transaksi_List"
        Me.Text = "Daftar Transaksi Tabungan Berjangka"
    End Sub

    Protected Overrides Function Saring_Status() As String
        If Status_Transaksi = "Bunga" Then Return " AND J.Jenis='Bunga'"
        Return ""
    End Function
End Class
