CREATE VIEW rpt_LR_Sandi AS
SELECT Sandi, SUM(Saldo_Awal) AS Saldo_Awal, SUM(Saldo) AS Saldo
FROM rpt_Neraca_LR
GROUP BY Sandi
