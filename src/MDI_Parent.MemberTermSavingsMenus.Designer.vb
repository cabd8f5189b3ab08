Partial Class MDI_Parent
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuLaporanAnggota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLAg_Daftar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLAg_Simpanan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLAg_BulanSaham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLAg_TahunSaham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLAg_SHU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBulan_Saham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLTBS_NasabahKolektor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerKolektorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPengurus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHakAkses As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLPB_Nasabah_Jaminan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTunggakanByNoRek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTunggakanByLama As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTunggakanByJumlah As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenerimaanDepositoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenarikanDepositoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OSKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents CheckUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJenisTBB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBBTrx_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBBTrx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTBBBunga As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLTBB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdministrasiKreditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKreditBulanan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRKTrx_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRKTrx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRKBunga As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKRKPindah As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLKRK As System.Windows.Forms.ToolStripMenuItem
End Class
