CREATE VIEW rpt_Neraca_Pasiva AS
SELECT CID, CategoryName, GID, GroupName, HID, Header_Name, KodeAkun, NamaAkun, Saldo_Awal, Saldo
FROM rpt_Neraca_Vertical
WHERE CID <> 1
