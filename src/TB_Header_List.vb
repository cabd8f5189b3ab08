''' <summary>
''' Lists the compulsory-savings withdrawals (TB_Header) between dtDari and dtSampai, opens
''' TB_Transaksi_Penarikan for a new one and prints "PB_TB Header", which reads dtDari and
''' dtSampai from here. The list is Daftar_Periode's.
''' </summary>
Public Class TB_Header_List
    Inherits Daftar_Periode

    Public Sub New()
        MyBase.New("SELECT * FROM TB_Header WHERE Tgl_Transaksi BETWEEN @Dari AND @Sampai ORDER BY No_Trx", "SELECT_TB_Header")
        InitializeComponent()
    End Sub

    Protected Overrides Sub Baru()
        With TB_Transaksi_Penarikan
            .Status = "New"
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ReportType = "PB_TB Header"
        With Reports_General
            If Mode <> "Basic" Then .MdiParent = MDI_Parent
            .Show()
            .Focus()
        End With
    End Sub
End Class
