''' <summary>
''' Soundness-assessment code of each account (Akun_Daftar.Sandi), which the Sandi views group by,
''' edited on Akun_Kolom.
''' </summary>
Public Class Sandi_Kesehatan
    Inherits Akun_Kolom

    Public Sub New()
        MyBase.New("Sandi", "Sandi Kesehatan")
        Me.Name = "Sandi_Kesehatan"
        Me.Text = "Setup Sandi Kesehatan"
    End Sub
End Class
