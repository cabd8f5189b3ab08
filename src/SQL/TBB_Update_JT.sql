CREATE VIEW TBB_Update_JT AS
SELECT No_Rek, Tgl_Buka, JW, JT, date(Tgl_Buka, '+' || JW || ' months') AS JT_Baru
FROM TBB_Nasabah
WHERE JT IS NULL OR JT <> date(Tgl_Buka, '+' || JW || ' months')
