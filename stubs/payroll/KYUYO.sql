-- Stand-in for the payroll product's KYUYO file of one year: office data, item tables, staff pay
-- masters, monthly pay and bonuses. The office's 処理年 and the latest 計算月 of 給与（月次） give
-- the processing month. Pay layout: 30 items (明細24 off, 明細数 30); 控除n is 明細項目 30+n.
CREATE TABLE 事業所データ (
  事業所名 VARCHAR(50), 処理年 INTEGER, 郵便番号 VARCHAR(10), 住所1 VARCHAR(100), 住所2 VARCHAR(100), 電話番号 VARCHAR(20),
  給与支給日 INTEGER, 賞与支給日1（月） INTEGER, 賞与支給日1（日） INTEGER, 賞与支給日2（月） INTEGER, 賞与支給日2（日） INTEGER, 賞与支給日3（月） INTEGER, 賞与支給日3（日） INTEGER, 賞与支給日4（月） INTEGER, 賞与支給日4（日） INTEGER, 賞与支給日5（月） INTEGER, 賞与支給日5（日） INTEGER, 賞与支給日6（月） INTEGER, 賞与支給日6（日） INTEGER,
  明細24 YESNO, 明細数 INTEGER, 社保保険料上限額 LONG, 年金上限額 LONG
);
CREATE TABLE 勤怠登録テーブル (勤怠項目番号 INTEGER, 勤怠項目名 VARCHAR(50));
CREATE TABLE 給与登録テーブル (給与登録項目番号 INTEGER, 給与登録項目名 VARCHAR(50), 入力区分 INTEGER);
CREATE TABLE 給与明細テーブル (明細項目 INTEGER, 印刷明細項目名 VARCHAR(50), 給与種別 INTEGER, 計算区分 INTEGER);
CREATE TABLE 賞与明細テーブル (明細項目 INTEGER, 印刷明細項目名 VARCHAR(50), 計算区分 INTEGER);
CREATE TABLE 給与マスター (
  職員ID LONG, 俸給表コード INTEGER, 俸給表_級 INTEGER, 俸給表_号 INTEGER,
  単価金額1 LONG, 単価金額2 LONG, 単価金額3 LONG, 単価金額4 LONG, 単価金額5 LONG, 単価金額6 LONG, 単価金額7 LONG, 単価金額8 LONG, 単価金額9 LONG, 単価金額10 LONG,
  控除金額1 LONG, 控除金額2 LONG, 控除金額3 LONG, 控除金額4 LONG, 控除金額5 LONG, 控除金額6 LONG, 控除金額7 LONG, 控除金額8 LONG, 控除金額9 LONG, 控除金額10 LONG, [6月住民税] LONG
);
CREATE TABLE 年調 (職員ID LONG, 総支払額 LONG, 源泉所得税計 LONG, 前職総支給額 LONG);
CREATE TABLE 給与（月次） (
  職員ID LONG, 計算月 INTEGER, 氏名 VARCHAR(40), 所属名 VARCHAR(50), 配属名 VARCHAR(50),
  支給1 LONG, 支給2 LONG, 支給3 LONG, 支給4 LONG, 支給5 LONG, 支給6 LONG, 支給7 LONG, 支給8 LONG, 支給9 LONG, 支給10 LONG, 支給11 LONG, 支給12 LONG, 支給13 LONG, 支給14 LONG, 支給15 LONG, 支給16 LONG, 支給17 LONG, 支給18 LONG, 支給19 LONG, 支給20 LONG, 支給21 LONG, 支給22 LONG, 支給23 LONG, 支給24 LONG, 支給25 LONG, 支給26 LONG, 支給27 LONG, 支給28 LONG, 支給29 LONG, 支給30 LONG,
  控除1 LONG, 控除2 LONG, 控除3 LONG, 控除4 LONG, 控除5 LONG, 控除6 LONG, 控除7 LONG, 控除8 LONG, 控除9 LONG, 控除10 LONG, 控除11 LONG, 控除12 LONG, 控除13 LONG, 控除14 LONG, 控除15 LONG, 控除16 LONG, 控除17 LONG, 控除18 LONG, 控除19 LONG, 控除20 LONG, 控除21 LONG, 控除22 LONG, 控除23 LONG, 控除24 LONG, 控除25 LONG, 控除26 LONG, 控除27 LONG, 控除28 LONG, 控除29 LONG, 控除30 LONG,
  勤怠1 DOUBLE, 勤怠2 DOUBLE, 勤怠3 DOUBLE, 勤怠4 DOUBLE, 勤怠5 DOUBLE, 勤怠6 DOUBLE, 勤怠7 DOUBLE, 勤怠8 DOUBLE, 勤怠9 DOUBLE, 勤怠10 DOUBLE, 勤怠11 DOUBLE, 勤怠12 DOUBLE, 勤怠13 DOUBLE, 勤怠14 DOUBLE, 勤怠15 DOUBLE, 勤怠16 DOUBLE, 勤怠17 DOUBLE, 勤怠18 DOUBLE, 勤怠19 DOUBLE, 勤怠20 DOUBLE, 勤怠21 DOUBLE, 勤怠22 DOUBLE, 勤怠23 DOUBLE, 勤怠24 DOUBLE, 勤怠25 DOUBLE, 勤怠26 DOUBLE, 勤怠27 DOUBLE, 勤怠28 DOUBLE, 勤怠29 DOUBLE, 勤怠30 DOUBLE,
  支給合計 LONG, 控除合計 LONG, 差引支給額 LONG, 振込支給額 LONG, 現金支給額 LONG, 課税対象額 LONG,
  社会保険計 LONG, 労働保険料 LONG, 所得税 LONG
);
CREATE TABLE 賞与 (
  職員ID LONG, 計算月 INTEGER, 氏名 VARCHAR(40), 所属名 VARCHAR(50), 配属名 VARCHAR(50),
  支給1 LONG, 支給2 LONG, 支給3 LONG, 支給4 LONG, 支給5 LONG, 支給6 LONG, 支給7 LONG, 支給8 LONG, 支給9 LONG, 支給10 LONG, 支給11 LONG, 支給12 LONG, 支給13 LONG, 支給14 LONG, 支給15 LONG, 支給16 LONG, 支給17 LONG, 支給18 LONG, 支給19 LONG, 支給20 LONG, 支給21 LONG, 支給22 LONG, 支給23 LONG, 支給24 LONG, 支給25 LONG, 支給26 LONG, 支給27 LONG, 支給28 LONG, 支給29 LONG, 支給30 LONG,
  控除1 LONG, 控除2 LONG, 控除3 LONG, 控除4 LONG, 控除5 LONG, 控除6 LONG, 控除7 LONG, 控除8 LONG, 控除9 LONG, 控除10 LONG, 控除11 LONG, 控除12 LONG, 控除13 LONG, 控除14 LONG, 控除15 LONG, 控除16 LONG, 控除17 LONG, 控除18 LONG, 控除19 LONG, 控除20 LONG, 控除21 LONG, 控除22 LONG, 控除23 LONG, 控除24 LONG, 控除25 LONG, 控除26 LONG, 控除27 LONG, 控除28 LONG, 控除29 LONG, 控除30 LONG,
  算定率 SINGLE,
  支給合計 LONG, 控除合計 LONG, 差引支給額 LONG, 振込支給額 LONG, 現金支給額 LONG, 課税対象額 LONG,
  社会保険計 LONG, 労働保険料 LONG, 所得税 LONG
);

INSERT INTO 事業所データ (事業所名, 処理年, 郵便番号, 住所1, 住所2, 電話番号, 給与支給日,
  賞与支給日1（月）, 賞与支給日1（日）, 賞与支給日2（月）, 賞与支給日2（日）, 明細24, 明細数, 社保保険料上限額, 年金上限額)
  SELECT '社会福祉法人 さくら会', 年, '160-0023', '東京都新宿区西新宿1-1-1', 'さくらビル3階', '03-1234-5678', 25,
         6, 30, 12, 10, 0, 30, 5730000, 1500000 FROM 年度;
INSERT INTO 勤怠登録テーブル VALUES (1, '出勤日数'), (2, '欠勤日数'), (3, '有給日数'), (4, '残業時間');
INSERT INTO 給与登録テーブル VALUES (1, '基本給', 1), (2, '処遇改善手当', 1), (3, '通勤手当', 2),
  (21, '健康保険', 5), (22, '厚生年金', 5), (23, '雇用保険', 6), (24, '所得税', 7), (29, '住民税', 8);
INSERT INTO 給与明細テーブル VALUES (1, '基本給', 0, 1), (2, '処遇改善手当', 0, 2), (3, '通勤手当', 2, 3),
  (31, '健康保険', 1, 21), (32, '厚生年金', 1, 22), (33, '雇用保険', 3, 23), (34, '所得税', 0, 24), (35, '住民税', 0, 29);
INSERT INTO 賞与明細テーブル VALUES (1, '賞与', 0), (21, '健康保険', 27), (22, '厚生年金', 28), (23, '雇用保険', 23), (24, '所得税', 24);
-- 控除金額3 holds the resident tax (item 29 less 26).
INSERT INTO 給与マスター (職員ID, 俸給表コード, 俸給表_級, 俸給表_号, 単価金額1, 単価金額2, 単価金額3, 控除金額3, [6月住民税])
  SELECT 職員ID, 1, IIF(基本給 >= 280000, 2, 1), 職員ID % 10 + 3, 基本給, 手当, 通勤, 基本給 / 25, 基本給 / 25 FROM 職員;

-- Months of pay: every month up to 年度.月数 in which the staff member was employed.
WITH RECURSIVE 月(m) AS (SELECT 1 UNION ALL SELECT m + 1 FROM 月 WHERE m < (SELECT 月数 FROM 年度))
INSERT INTO 給与（月次） (職員ID, 計算月, 氏名, 所属名, 配属名, 支給1, 支給2, 支給3, 控除1, 控除2, 控除3, 控除4, 控除5,
  勤怠1, 勤怠2, 勤怠3, 勤怠4)
  SELECT 職員ID, m, 名字 || ' ' || 名前, 所属名, 配属名, 基本給, 手当, 通勤,
         (基本給 + 手当) * 50 / 1000, (基本給 + 手当) * 915 / 10000, (基本給 + 手当 + 通勤) * 6 / 1000,
         (基本給 + 手当) * 3 / 100, 基本給 / 25, 20 + m % 2, 0, m % 3, (m % 4) * 2.5
  FROM 職員, 月, 年度
  WHERE 入職年月日 <= printf('%04d-%02d-28 00:00:00', 年, m)
    AND (退職年月日 IS NULL OR 退職年月日 >= printf('%04d-%02d-01 00:00:00', 年, m));
-- Bonuses in June and December of the months paid, for those on monthly pay.
INSERT INTO 賞与 (職員ID, 計算月, 氏名, 所属名, 配属名, 支給1, 控除1, 控除2, 控除3, 控除4, 算定率)
  SELECT 職員ID, 計算月, 氏名, 所属名, 配属名, 支給1 * 2, 支給1 * 2 * 50 / 1000, 支給1 * 2 * 915 / 10000,
         支給1 * 2 * 6 / 1000, 支給1 * 2 * 4 / 100, 2.0
  FROM 給与（月次）
  WHERE 計算月 IN (6, 12) AND 職員ID IN (SELECT 職員ID FROM 職員 WHERE 給与計算 = 0);
UPDATE 給与（月次） SET 支給合計 = 支給1 + 支給2 + 支給3, 控除合計 = 控除1 + 控除2 + 控除3 + 控除4 + 控除5,
  社会保険計 = 控除1 + 控除2, 労働保険料 = 控除3, 所得税 = 控除4, 課税対象額 = 支給1 + 支給2 - 控除1 - 控除2 - 控除3;
UPDATE 給与（月次） SET 差引支給額 = 支給合計 - 控除合計, 振込支給額 = 支給合計 - 控除合計, 現金支給額 = 0;
UPDATE 賞与 SET 支給合計 = 支給1, 控除合計 = 控除1 + 控除2 + 控除3 + 控除4, 社会保険計 = 控除1 + 控除2,
  労働保険料 = 控除3, 所得税 = 控除4, 課税対象額 = 支給1 - 控除1 - 控除2 - 控除3;
UPDATE 賞与 SET 差引支給額 = 支給合計 - 控除合計, 振込支給額 = 支給合計 - 控除合計, 現金支給額 = 0;
INSERT INTO 年調 SELECT 職員ID, SUM(支給合計), SUM(所得税), 0 FROM 給与（月次） GROUP BY 職員ID;
