''' <summary>
''' Carries last month's term-savings balances forward into TBB_Transaksi (code '1002'), on
''' Tabungan_Pemindahan_Saldo, like the savings carry-forward.
''' </summary>
Public Class TBB_Pemindahan_Saldo
    Inherits Tabungan_Pemindahan_Saldo

    Public Sub New()
        MyBase.New("TBB", "Tabungan Berjangka", "Tabungan Berjangka")
        Me.Name = "TBB_Pemindahan_Saldo"
        Me.Text = "Pemindahan Saldo Tabungan Berjangka"
    End Sub
End Class
