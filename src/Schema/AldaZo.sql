-- Linkage database schema: the tables the program reads from ClassDatabase.DB that no step
-- of ModuleDatabaseVersionUp creates, with their reference rows. The build turns this file into
-- the empty database beside the program (sqlite3) when there is none; the upgrade steps then run
-- on it at start. Columns that an upgrade step adds are left to that step.

CREATE TABLE M_事業所 (
  ID LONG,
  事業所名 VARCHAR(50),
  事業主名 VARCHAR(50),
  郵便番号 VARCHAR(50),
  所在地 VARCHAR(50),
  電話番号 VARCHAR(50),
  健康保険_事業所番号 VARCHAR(50),
  健康保険_整理記号_1 VARCHAR(50),
  健康保険_整理記号_2 VARCHAR(50),
  厚生年金_事業所番号 VARCHAR(50),
  厚生年金_整理記号_1 VARCHAR(50),
  厚生年金_整理記号_2 VARCHAR(50),
  労働保険番号_1 VARCHAR(50),
  労働保険番号_2 VARCHAR(50),
  労働保険番号_3 VARCHAR(50),
  労働保険番号_4 VARCHAR(50),
  労働保険番号_5 VARCHAR(50),
  雇用保険_事業所番号_1 VARCHAR(50),
  雇用保険_事業所番号_2 VARCHAR(50),
  雇用保険_事業所番号_3 VARCHAR(50)
);
CREATE TABLE M_住民税納付先 (
  自治体コード LONG,
  市区町村名 VARCHAR(50),
  検索キー VARCHAR(50),
  郵便番号 VARCHAR(10),
  住所1 VARCHAR(100),
  住所2 VARCHAR(100),
  担当係名 VARCHAR(50),
  指定番号 VARCHAR(50)
);
CREATE TABLE M_健康保険 (
  ID LONG,
  開始年月 LONG,
  開始年月日 LONG,
  健康保険_給与_個人 DOUBLE,
  健康保険_給与_事業主 DOUBLE,
  健康保険_賞与_個人 DOUBLE,
  健康保険_賞与_事業主 DOUBLE,
  介護保険_給与_個人 DOUBLE,
  介護保険_給与_事業主 DOUBLE,
  介護保険_賞与_個人 DOUBLE,
  介護保険_賞与_事業主 DOUBLE,
  児童拠出金_事業主 DOUBLE
);
CREATE TABLE M_厚生年金 (
  ID LONG,
  開始年月 LONG,
  厚生年金_給与_個人 DOUBLE,
  厚生年金_給与_事業主 DOUBLE,
  厚生年金_賞与_個人 DOUBLE,
  厚生年金_賞与_事業主 DOUBLE
);
CREATE TABLE M_労働保険 (
  ID LONG,
  開始年月 LONG,
  雇用保険_個人 DOUBLE,
  雇用保険_事業主 DOUBLE,
  労災_事業主 DOUBLE,
  一般拠出金_事業主 DOUBLE
);
CREATE TABLE M_勤怠項目① (
  項目No INTEGER,
  項目名 VARCHAR(50),
  短縮名 VARCHAR(50)
);
CREATE TABLE M_勤怠項目② (
  項目No INTEGER,
  項目名 VARCHAR(50),
  短縮名 VARCHAR(50),
  順番 INTEGER
);
CREATE TABLE M_勤怠項目③ (
  項目No INTEGER,
  項目名 VARCHAR(50),
  短縮名 VARCHAR(50),
  列数 INTEGER
);
CREATE TABLE M_勤怠項目③_SUB (
  項目No INTEGER,
  列No INTEGER,
  列名 VARCHAR(50),
  計算式 VARCHAR(255),
  金額形式 INTEGER
);
CREATE TABLE M_市区町村 (
  市区町村コード LONG,
  市区町村名 VARCHAR(50),
  郵便番号 VARCHAR(10),
  住所 VARCHAR(100),
  都道府県コード INTEGER,
  都道府県名 VARCHAR(10)
);
CREATE TABLE M_明細項目設定 (
  明細項目種類 INTEGER,
  項目ID LONG,
  項目名 VARCHAR(50),
  給与明細ID LONG,
  給与明細項目名 VARCHAR(50)
);
CREATE TABLE M_社会保険料額 (
  開始年月 LONG,
  終了年月 LONG,
  健康保険等級 INTEGER,
  厚生年金等級 INTEGER,
  報酬月額 LONG,
  報酬月額MIN LONG,
  報酬月額MAX LONG
);
CREATE TABLE M_職員 (
  職員ID LONG,
  採用年月日 DATE,
  パート区分 INTEGER,
  給与改善 INTEGER,
  自治体コード LONG,
  被保険者整理番号 VARCHAR(50),
  雇用保険_被保険者番号 VARCHAR(50),
  支払科目 VARCHAR(50)
);
CREATE TABLE M_職員_社会保険 (
  職員ID LONG
);
CREATE TABLE P_賃金台帳 (
  職員ID LONG,
  氏名 VARCHAR(50),
  ﾌﾘｶﾞﾅ VARCHAR(50),
  所属名 VARCHAR(50),
  配属名 VARCHAR(50),
  分類 INTEGER,
  雇用保険 INTEGER,
  給与1 LONG,
  給与2 LONG,
  給与3 LONG,
  給与4 LONG,
  給与5 LONG,
  給与6 LONG,
  給与7 LONG,
  給与8 LONG,
  給与9 LONG,
  給与10 LONG,
  給与11 LONG,
  給与12 LONG,
  賞与1 LONG,
  賞与2 LONG,
  賞与3 LONG
);
CREATE TABLE P_賃金台帳_雇用保険対象外 (
  所属名 VARCHAR(50),
  分類 INTEGER,
  項目ID LONG,
  項目名 VARCHAR(50),
  給与1 LONG,
  給与2 LONG,
  給与3 LONG,
  給与4 LONG,
  給与5 LONG,
  給与6 LONG,
  給与7 LONG,
  給与8 LONG,
  給与9 LONG,
  給与10 LONG,
  給与11 LONG,
  給与12 LONG,
  賞与1 LONG,
  賞与2 LONG,
  賞与3 LONG
);
CREATE TABLE R_住民税 (
  職員ID LONG,
  処理年月 LONG,
  金額 CURRENCY,
  備考 VARCHAR(255)
);
CREATE TABLE R_住民税_集計 (
  職員ID LONG,
  処理年月 LONG,
  金額 CURRENCY
);
CREATE TABLE R_勤怠 (
  ID LONG,
  処理年月 LONG,
  勤怠種別 INTEGER
);
CREATE TABLE R_勤怠① (
  職員ID LONG,
  処理年月 LONG,
  氏名 VARCHAR(50),
  固定勤怠1 DOUBLE,
  固定勤怠2 DOUBLE,
  固定勤怠3 DOUBLE,
  固定勤怠4 DOUBLE,
  固定勤怠5 DOUBLE,
  固定勤怠6 DOUBLE,
  固定勤怠7 DOUBLE,
  固定勤怠8 DOUBLE,
  固定勤怠9 DOUBLE,
  固定勤怠10 DOUBLE,
  固定勤怠11 DOUBLE,
  固定勤怠12 DOUBLE,
  固定勤怠13 DOUBLE,
  固定勤怠14 DOUBLE,
  固定勤怠15 DOUBLE,
  固定勤怠16 DOUBLE,
  固定勤怠17 DOUBLE,
  固定勤怠18 DOUBLE,
  固定勤怠19 DOUBLE,
  固定勤怠20 DOUBLE
);
CREATE TABLE R_勤怠② (
  職員ID LONG,
  処理年月 LONG,
  変動勤怠1 DOUBLE,
  変動勤怠2 DOUBLE,
  変動勤怠3 DOUBLE,
  変動勤怠4 DOUBLE,
  変動勤怠5 DOUBLE,
  変動勤怠6 DOUBLE,
  変動勤怠7 DOUBLE,
  変動勤怠8 DOUBLE,
  変動勤怠9 DOUBLE,
  変動勤怠10 DOUBLE,
  変動勤怠11 DOUBLE,
  変動勤怠12 DOUBLE,
  変動勤怠13 DOUBLE,
  変動勤怠14 DOUBLE,
  変動勤怠15 DOUBLE,
  変動勤怠16 DOUBLE,
  変動勤怠17 DOUBLE,
  変動勤怠18 DOUBLE,
  変動勤怠19 DOUBLE,
  変動勤怠20 DOUBLE
);
CREATE TABLE R_勤怠③ (
  職員ID LONG,
  処理年月 LONG,
  氏名 VARCHAR(50),
  任意勤怠ID LONG,
  任意勤怠1 DOUBLE,
  任意勤怠2 DOUBLE,
  任意勤怠3 DOUBLE,
  任意勤怠4 DOUBLE,
  任意勤怠5 DOUBLE,
  任意勤怠6 DOUBLE,
  任意勤怠7 DOUBLE,
  任意勤怠8 DOUBLE,
  任意勤怠9 DOUBLE,
  任意勤怠10 DOUBLE,
  任意勤怠11 DOUBLE,
  任意勤怠12 DOUBLE,
  任意勤怠13 DOUBLE,
  任意勤怠14 DOUBLE,
  任意勤怠15 DOUBLE,
  任意勤怠16 DOUBLE,
  任意勤怠17 DOUBLE,
  任意勤怠18 DOUBLE,
  任意勤怠19 DOUBLE,
  任意勤怠20 DOUBLE
);
CREATE TABLE R_社会保険_月額変更届 (
  職員ID LONG,
  算定処理年月 LONG,
  適用年月 LONG,
  回数 INTEGER,
  作成済 INTEGER,
  改定 YESNO,
  変更届月_1 LONG,
  変更届月_2 LONG,
  変更届月_3 LONG,
  変更届日数_1 INTEGER,
  変更届日数_2 INTEGER,
  変更届日数_3 INTEGER,
  変更届額_1 LONG,
  変更届額_2 LONG,
  変更届額_3 LONG,
  変更届現物_1 LONG,
  変更届現物_2 LONG,
  変更届現物_3 LONG,
  遡及支払額 LONG,
  総計 LONG,
  "3月平均" LONG,
  修正平均 LONG,
  従前改定年月 LONG,
  従前等級（健保） INTEGER,
  従前等級（厚年） INTEGER,
  従前報酬月額（健保） LONG,
  従前報酬月額（厚年） LONG,
  決定等級（健保） INTEGER,
  決定等級（厚年） INTEGER,
  決定報酬月額（健保） LONG,
  決定報酬月額（厚年） LONG,
  備考 VARCHAR(255)
);
CREATE TABLE R_社会保険_確定 (
  職員ID LONG,
  適用年月 LONG,
  従前改定年月 LONG,
  従前等級（健保） INTEGER,
  従前等級（厚年） INTEGER,
  従前報酬月額（健保） LONG,
  従前報酬月額（厚年） LONG,
  決定等級（健保） INTEGER,
  決定等級（厚年） INTEGER,
  決定報酬月額（健保） LONG,
  決定報酬月額（厚年） LONG
);
CREATE TABLE R_社会保険_賞与 (
  職員ID LONG,
  算定処理年月 LONG,
  賞与年月 LONG,
  所属名 VARCHAR(50),
  配属名 VARCHAR(50),
  現金支給額 LONG,
  現物支給額 LONG,
  標準賞与額（健保） LONG,
  標準賞与額（厚年） LONG,
  作成 INTEGER
);
CREATE TABLE R_社会保険_賞与支払日 (
  賞与年月 LONG,
  賞与支払日 LONG,
  健保上限 LONG,
  厚年上限 LONG
);
CREATE TABLE R_給与改善手当 (
  職員ID LONG,
  処理年月 LONG,
  氏名 VARCHAR(50),
  所属名 VARCHAR(50),
  配属名 VARCHAR(50),
  本俸 LONG,
  給与改善手当 LONG
);
CREATE TABLE R_給与改善手当（賞与） (
  職員ID LONG,
  処理年月 LONG,
  氏名 VARCHAR(50),
  所属名 VARCHAR(50),
  配属名 VARCHAR(50),
  報酬月額 LONG,
  算定月数 DOUBLE,
  期末勤勉手当 LONG,
  給与改善手当 LONG
);

-- 標準報酬月額の等級表（健康保険 1-50 等級、厚生年金 1-32 等級）。報酬月額MIN 以上 報酬月額MAX 未満。
INSERT INTO M_社会保険料額 (開始年月, 終了年月, 健康保険等級, 厚生年金等級, 報酬月額, 報酬月額MIN, 報酬月額MAX) VALUES
  (202009, 999912, 1, 1, 58000, 0, 63000),
  (202009, 999912, 2, 1, 68000, 63000, 73000),
  (202009, 999912, 3, 1, 78000, 73000, 83000),
  (202009, 999912, 4, 1, 88000, 83000, 93000),
  (202009, 999912, 5, 2, 98000, 93000, 101000),
  (202009, 999912, 6, 3, 104000, 101000, 107000),
  (202009, 999912, 7, 4, 110000, 107000, 114000),
  (202009, 999912, 8, 5, 118000, 114000, 122000),
  (202009, 999912, 9, 6, 126000, 122000, 130000),
  (202009, 999912, 10, 7, 134000, 130000, 138000),
  (202009, 999912, 11, 8, 142000, 138000, 146000),
  (202009, 999912, 12, 9, 150000, 146000, 155000),
  (202009, 999912, 13, 10, 160000, 155000, 165000),
  (202009, 999912, 14, 11, 170000, 165000, 175000),
  (202009, 999912, 15, 12, 180000, 175000, 185000),
  (202009, 999912, 16, 13, 190000, 185000, 195000),
  (202009, 999912, 17, 14, 200000, 195000, 210000),
  (202009, 999912, 18, 15, 220000, 210000, 230000),
  (202009, 999912, 19, 16, 240000, 230000, 250000),
  (202009, 999912, 20, 17, 260000, 250000, 270000),
  (202009, 999912, 21, 18, 280000, 270000, 290000),
  (202009, 999912, 22, 19, 300000, 290000, 310000),
  (202009, 999912, 23, 20, 320000, 310000, 330000),
  (202009, 999912, 24, 21, 340000, 330000, 350000),
  (202009, 999912, 25, 22, 360000, 350000, 370000),
  (202009, 999912, 26, 23, 380000, 370000, 395000),
  (202009, 999912, 27, 24, 410000, 395000, 425000),
  (202009, 999912, 28, 25, 440000, 425000, 455000),
  (202009, 999912, 29, 26, 470000, 455000, 485000),
  (202009, 999912, 30, 27, 500000, 485000, 515000),
  (202009, 999912, 31, 28, 530000, 515000, 545000),
  (202009, 999912, 32, 29, 560000, 545000, 575000),
  (202009, 999912, 33, 30, 590000, 575000, 605000),
  (202009, 999912, 34, 31, 620000, 605000, 635000),
  (202009, 999912, 35, 32, 650000, 635000, 665000),
  (202009, 999912, 36, 32, 680000, 665000, 695000),
  (202009, 999912, 37, 32, 710000, 695000, 730000),
  (202009, 999912, 38, 32, 750000, 730000, 770000),
  (202009, 999912, 39, 32, 790000, 770000, 810000),
  (202009, 999912, 40, 32, 830000, 810000, 855000),
  (202009, 999912, 41, 32, 880000, 855000, 905000),
  (202009, 999912, 42, 32, 930000, 905000, 955000),
  (202009, 999912, 43, 32, 980000, 955000, 1005000),
  (202009, 999912, 44, 32, 1030000, 1005000, 1055000),
  (202009, 999912, 45, 32, 1090000, 1055000, 1115000),
  (202009, 999912, 46, 32, 1150000, 1115000, 1175000),
  (202009, 999912, 47, 32, 1210000, 1175000, 1235000),
  (202009, 999912, 48, 32, 1270000, 1235000, 1295000),
  (202009, 999912, 49, 32, 1330000, 1295000, 1355000),
  (202009, 999912, 50, 32, 1390000, 1355000, 99999999);

-- 市区町村（都道府県の行は 都道府県コード を持ち、市区町村の行は持たない）
INSERT INTO M_市区町村 (市区町村コード, 市区町村名, 郵便番号, 住所, 都道府県コード, 都道府県名) VALUES
  (130001, '東京都', '163-8001', '東京都新宿区西新宿2-8-1', 13, '東京都'),
  (140007, '神奈川県', '231-8588', '神奈川県横浜市中区日本大通1', 14, '神奈川県'),
  (270008, '大阪府', '540-8570', '大阪府大阪市中央区大手前2', 27, '大阪府'),
  (131016, '千代田区', '102-8688', '東京都千代田区九段南1-2-1', NULL, NULL),
  (131041, '新宿区', '160-8484', '東京都新宿区歌舞伎町1-4-1', NULL, NULL),
  (131130, '渋谷区', '150-8010', '東京都渋谷区宇田川町1-1', NULL, NULL),
  (141003, '横浜市', '231-0005', '神奈川県横浜市中区本町6-50-10', NULL, NULL),
  (141305, '川崎市', '210-8577', '神奈川県川崎市川崎区宮本町1', NULL, NULL),
  (271004, '大阪市', '530-8201', '大阪府大阪市北区中之島1-3-20', NULL, NULL);
