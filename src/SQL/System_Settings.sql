CREATE VIEW System_Settings AS
SELECT S.NamaPerusahaan, S.Unit, S.Alamat, S.Tlp, S.Web_ID, S.WA, M.Pembulatan, M.SMS, M.TBS_Saldo_Minimum,
       M.PB_Denda, M.BPD_ByAntarRek, M.BPD_ByAntarBank, M.BPD_TransferLimit, T.Kas, T.Simpanan_Sukarela, T.TBB, T.PPOB, T.PPPOB
FROM System S
CROSS JOIN My_Setting M
CROSS JOIN Settings T
