Imports System.Data.SqlClient

Partial Public Class MDI_Parent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the shared Tagihan_Exist flag by checking whether PB_Multi_Payment already holds any
    ''' row for next month's period. The flag is false when no row is found and also when the
    ''' connection or query throws.
    ''' </summary>
    Sub CEK_Tagihan()

        ' The period is one month ahead of today, formatted as month then year. A February period
        ' gives a string starting with "02", and CInt drops that zero, so the stored key has five
        ' digits for January to September and six for October to December.
        Dim Periode_Baru = DateAdd(DateInterval.Month, 1, Date.Today.Date)
        Dim Periode_Exist = Format(Periode_Baru, "MMyyyy")

        Dim CEK As New SqlCommand
        With CEK
            .Connection = CONN.Open
            .CommandText = "SELECT * FROM PB_Multi_Payment WHERE Periode=@Periode"
            .Parameters.AddWithValue("@Periode", CInt(Periode_Exist))
        End With

        Try
            ' Only the first row matters, since one match is enough to mark the period as billed.
            Reader = CEK.ExecuteReader
            If Reader.Read Then
                Tagihan_Exist = True
            Else
                Tagihan_Exist = False
            End If
        Catch ex As Exception
            Tagihan_Exist = False
        End Try

    End Sub

    ''' <summary>
    ''' Removes every PB_Multi_Payment row keyed to next month's period. This uses the same key as
    ''' CEK_Tagihan and COPY_Tagihan, so it clears what COPY_Tagihan stamps for that month.
    ''' </summary>
    Sub DELETE_Tagihan()
        Dim Periode_Baru = DateAdd(DateInterval.Month, 1, Date.Today.Date)
        Dim Periode_Exist = Format(Periode_Baru, "MMyyyy")

        Try
            Dim CMDDEL As New SqlCommand
            With CMDDEL
                .Connection = CONN.Open
                .CommandText = "DELETE FROM PB_Multi_Payment WHERE Periode=@Periode"
                .Parameters.AddWithValue("@Periode", CInt(Periode_Exist))
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds next month's bills in two steps: it copies every PB_Tagihan_Bln_2 row with Bulan
    ''' above zero into PB_Multi_Payment, then stamps the period key on them.
    ''' </summary>
    Sub COPY_Tagihan()

        Dim Periode_Baru = DateAdd(DateInterval.Month, 1, Date.Today.Date)
        Dim Periode_Exist = Format(Periode_Baru, "MMyyyy")

        Try
            Dim CMDCopyPayment As New SqlCommand
            With CMDCopyPayment
                .Connection = CONN.Open
                ' Columns are renamed on the way in: Bunga goes to Suku_Bunga, Pokok_Rp to Pokok,
                ' Bunga_Rp to Bunga, and Bulan to Jml_Bulan.
                .CommandText = "INSERT INTO PB_Multi_Payment (No_Rek,Nama_Nasabah,Pinjaman,Suku_Bunga,Sisa,No_Angs,Pokok,Bunga,Denda,Jumlah,Jml_Bulan,Tgl_Angs) " _
                              & "SELECT No_Rek,Nama_Nasabah,Pinjaman,Bunga,Sisa,No_Angs,Pokok_Rp,Bunga_Rp,Denda,Jumlah,Bulan,Tgl_Angs FROM PB_Tagihan_Bln_2 WHERE Bulan>0"
                .ExecuteNonQuery()

                ' The new rows are found by their null Periode, so any older row whose Periode is
                ' null also receives this period.
                .CommandText = "UPDATE PB_Multi_Payment SET Periode=@Periode WHERE Periode IS NULL"
                ' The parameter is added only here because the insert takes none.
                .Parameters.AddWithValue("@Periode", CInt(Periode_Exist))
                .ExecuteNonQuery()
            End With

            MsgBox("Proses Tagihan Periode " & Format(Periode_Baru, "MMMM yyyy") & " Berhasil.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the form as a child window of this MDI parent and brings it to the front; the handlers
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub TerimaAngsuranMultiNasabahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TerimaAngsuranMultiNasabahToolStripMenuItem.Click
        With PB_Multi_Payment
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DaftarAktivaTetapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarAktivaTetapToolStripMenuItem.Click
        With Aktiva_List
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TopupKovenKreditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopupKovenKreditToolStripMenuItem.Click
        With PB_Topup
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub TemukanJurnalBermasalahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemukanJurnalBermasalahToolStripMenuItem.Click
        With Jurnal_Bermasalah
            .MdiParent = Me
            .Show()
            .Focus()
        End With
    End Sub

End Class
