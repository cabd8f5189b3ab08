''' <summary>
''' The loan groups (table Piutang_B_Kelompok), edited on PB_Daftar. PB_Nasabah offers them in its
''' cboKelompok.
''' </summary>
Public Class PB_Kelompok
    Inherits PB_Daftar

    Public Sub New()
        MyBase.New("Piutang_B_Kelompok", "Kelompok", "Kelompok Kredit")
        Me.Name = "PB_Kelompok"
        Me.Text = "Kelompok Kredit"
    End Sub
End Class
