CREATE VIEW rpt_Neraca_Sandi AS
SELECT Sandi, SUM(Saldo_Awal) AS Saldo_Awal, SUM(Saldo) AS Saldo
FROM rpt_Neraca_Vertical
GROUP BY Sandi
