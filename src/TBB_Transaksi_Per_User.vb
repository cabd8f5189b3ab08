''' <summary>
''' Report screen for the Tabungan Berjangka transactions one user entered in a period. Reports_General reads
''' dtDari, dtSampai, txtUserID and txtUsername from this form for "TBB Transaksi Per User".
''' The screen is Tabungan_Transaksi_Per_User's.
''' </summary>
Public Class TBB_Transaksi_Per_User
    Inherits Tabungan_Transaksi_Per_User

    Public Sub New()
        MyBase.New("TBB Transaksi Per User")
        Me.Name = "TBB_Transaksi_Per_User"
        Me.Text = "Transaksi Tabungan Berjangka Per User"
    End Sub
End Class
