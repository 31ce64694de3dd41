-- zip39.mde (beside the program): postal dictionary. qZip = 7 digits; qAdr = the prefecture right-aligned
-- in 4 characters (padded with U+3000, as bMdb_ZipAdr cuts 4 characters or trims the start) + city + town.
CREATE TABLE TblZip ([qZip] TEXT COLLATE NOCASE DEFAULT '', [qAdr] TEXT COLLATE NOCASE DEFAULT '');
CREATE INDEX TblZip_qZip ON TblZip ([qZip]);
INSERT INTO TblZip ([qZip],[qAdr]) VALUES
 ('1000001','　東京都千代田区千代田'),
 ('1000014','　東京都千代田区永田町'),
 ('1010021','　東京都千代田区外神田'),
 ('1040061','　東京都中央区銀座'),
 ('1500002','　東京都渋谷区渋谷'),
 ('1600022','　東京都新宿区新宿'),
 ('5300001','　大阪府大阪市北区梅田'),
 ('5400002','　大阪府大阪市中央区大阪城'),
 ('5420076','　大阪府大阪市中央区難波'),
 ('6008216','　京都府京都市下京区烏丸通七条下る東塩小路町'),
 ('6008216','　京都府京都市下京区烏丸通塩小路下る東塩小路町');
