Partial Class MDI_Parent
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuratPeringatanToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CetakRekeningKoranToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NasabahJatuhTempoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NasabahJatuhTempoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRKPerpanjang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NasabahOverLimitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrossCheckTransaksiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarNasabahPeriodicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBJPerpanjang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBBPerpanjang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPBPerpanjang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupByKlasifikasiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBS_Tutup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenutupanTabunganToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlokasiKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SektorKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WilayahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupByWilayahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarNasabahPerWilayahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DaftarNasabahPerWilayahToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KlasifikasiKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SektorKreditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlokasiKreditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
End Class
