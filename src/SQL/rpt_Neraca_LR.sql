CREATE VIEW rpt_Neraca_LR AS
SELECT CID, CategoryName, GID, GroupName, HID, Header_Name, KodeAkun, NamaAkun,
       -Awal AS Saldo_Awal, Kredit - Debet - Awal AS Saldo, Sandi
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
      WHERE A.LR = 1) B
