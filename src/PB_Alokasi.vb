''' <summary>
''' The loan allocations (table Piutang_B_Alokasi), edited on PB_Daftar. PB_Nasabah offers them in
''' its cboAlokasi.
''' </summary>
Public Class PB_Alokasi
    Inherits PB_Daftar

    Public Sub New()
        MyBase.New("Piutang_B_Alokasi", "Alokasi", "Alokasi Kredit")
        Me.Name = "PB_Alokasi"
        Me.Text = "Alokasi Kredit"
    End Sub
End Class
