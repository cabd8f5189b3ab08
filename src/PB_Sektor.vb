''' <summary>
''' The loan sectors (table Piutang_B_Sektor), edited on PB_Daftar. PB_Nasabah and KRK_Nasabah offer
''' them in their cboSektor.
''' </summary>
Public Class PB_Sektor
    Inherits PB_Daftar

    Public Sub New()
        MyBase.New("Piutang_B_Sektor", "Sektor", "Sektor Kredit")
        Me.Name = "PB_Sektor"
        Me.Text = "Sektor Kredit"
    End Sub
End Class
