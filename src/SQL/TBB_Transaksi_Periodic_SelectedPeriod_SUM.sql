CREATE VIEW TBB_Transaksi_Periodic_SelectedPeriod_SUM AS
SELECT No_Rek, SUM(Debet) AS Debet, SUM(Kredit) AS Kredit, SUM(Kredit) - SUM(Debet) AS Saldo
FROM TBB_Transaksi_Periodic_SelectedPeriod
GROUP BY No_Rek
