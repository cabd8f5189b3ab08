CREATE VIEW rpt_Neraca_Vertical AS
SELECT CID, CategoryName, GID, GroupName, HID, Header_Name, KodeAkun, NamaAkun,
       CASE WHEN CID = 1 THEN Awal ELSE -Awal END AS Saldo_Awal,
       CASE WHEN CID = 1 THEN Awal + Debet - Kredit ELSE Kredit - Debet - Awal END AS Saldo,
       Sandi, A_Kas
FROM (SELECT A.CID, C.CategoryName, A.GID, G.GroupName, A.HID, H.Header_Name, A.KodeAkun, A.NamaAkun, A.Normal_Post, A.Sandi, A.A_Kas,
             CASE WHEN A.Normal_Post = 'Debet' THEN COALESCE(X.Saldo_Awal, W.Saldo_Awal, 0)
                  ELSE -COALESCE(X.Saldo_Awal, W.Saldo_Awal, 0) END AS Awal,
             COALESCE(P.Debet, 0) AS Debet, COALESCE(P.Kredit, 0) AS Kredit
      FROM Akun_Daftar A
      LEFT JOIN Akun_Category C ON C.ID = A.CID
      LEFT JOIN Akun_Group G ON G.GID = A.GID
      LEFT JOIN Akun_Header H ON H.HID = A.HID
      LEFT JOIN Akun_Awal W ON W.KodeAkun = A.KodeAkun
      LEFT JOIN Akun_Awal_Closed X ON X.KodeAkun = A.KodeAkun
      LEFT JOIN Saldo_PI P ON P.KodeAkun = A.KodeAkun
      WHERE A.NR = 1) B
