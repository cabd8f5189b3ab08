CREATE VIEW Akun_Daftar_Q AS
SELECT A.CID, A.GID, A.HID, A.KodeAkun, A.NamaAkun, A.Normal_Post, A.Saldo_Awal, A.CF, A.MT, A.NR, A.LR, A.PM,
       A.A_Kas, A.Sandi, C.CategoryName, G.GroupName, H.Header_Name
FROM Akun_Daftar A
LEFT JOIN Akun_Category C ON C.ID = A.CID
LEFT JOIN Akun_Group G ON G.GID = A.GID
LEFT JOIN Akun_Header H ON H.HID = A.HID
