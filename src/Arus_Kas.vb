''' <summary>
''' Cash-flow group of each account (Akun_Daftar.A_Kas), which the cash-flow view rpt_A_Kas reads,
''' edited on Akun_Kolom.
''' </summary>
Public Class Arus_Kas
    Inherits Akun_Kolom

    Public Sub New()
        MyBase.New("A_Kas", "Arus Kas")
        Me.Name = "Arus_Kas"
        Me.Text = "Setup Arus Kas"
    End Sub
End Class
