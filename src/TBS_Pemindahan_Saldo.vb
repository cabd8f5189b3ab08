''' <summary>
''' Carries last month's savings balances forward into TBS_Transaksi (code '1002'), on
''' Tabungan_Pemindahan_Saldo. MDI_Parent.CEK_TBS offers it at start-up while the month has no
''' '1002' row.
''' </summary>
Public Class TBS_Pemindahan_Saldo
    Inherits Tabungan_Pemindahan_Saldo

    Public Sub New()
        MyBase.New("TBS", "Tabungan Sukarela", "Tabungan")
        Me.Name = "TBS_Pemindahan_Saldo"
        Me.Text = "Pemindahan Saldo Tabungan Sukarela"
    End Sub
End Class
