''' <summary>
''' Report screen for the Tabungan transactions one user entered in a period. Reports_General reads
''' dtDari, dtSampai, txtUserID and txtUsername from this form for "TBS Transaksi Per User".
''' The screen is Tabungan_Transaksi_Per_User's.
''' </summary>
Public Class TBS_Transaksi_Per_User
    Inherits Tabungan_Transaksi_Per_User

    Public Sub New()
        MyBase.New("TBS Transaksi Per User")
        Me.Name = "TBS_Transaksi_Per_User"
        Me.Text = "Transaksi Tabungan Per User"
    End Sub
End Class
