-- Stand-in for the payroll product's data (a host program that can't be had): the sample staff
-- that KYUYO.sql, SYOKUIN.sql and KIHON.sql turn into one year's files. make_years.sh runs it
-- first, after a temporary table 年度(年, 月数) that names the year and its months of pay.
CREATE TEMP TABLE 職員 (
  職員ID INTEGER, 名字 TEXT, 名前 TEXT, ﾌﾘｶﾞﾅ TEXT, 所属名 TEXT, 配属名 TEXT, 性別 INTEGER,
  生年月日 TEXT, 郵便番号 TEXT, 住所1 TEXT, 住所2 TEXT, 入職年月日 TEXT, 退職年月日 TEXT,
  勤務種別 INTEGER, 勤務形態 INTEGER, 給与計算 INTEGER, 基本給 INTEGER, 手当 INTEGER, 通勤 INTEGER
);
INSERT INTO 職員 VALUES
  (101, '山田', '太郎', 'ﾔﾏﾀﾞ ﾀﾛｳ', '本部', '事務', 0, '1970-04-15 00:00:00', '160-0023', '東京都新宿区西新宿1-1-1', '', '2000-04-01 00:00:00', NULL, 0, 0, 0, 320000, 20000, 12000),
  (102, '佐藤', '花子', 'ｻﾄｳ ﾊﾅｺ', '第一事業所', '介護', 1, '1985-07-20 00:00:00', '150-0002', '東京都渋谷区渋谷2-2-2', 'コーポ渋谷101', '2010-04-01 00:00:00', NULL, 0, 0, 0, 250000, 15000, 8000),
  (103, '鈴木', '一郎', 'ｽｽﾞｷ ｲﾁﾛｳ', '第一事業所', '看護', 0, '1978-11-03 00:00:00', '231-0005', '神奈川県横浜市中区本町3-3-3', '', '2015-10-01 00:00:00', NULL, 0, 0, 0, 280000, 18000, 10000),
  (104, '高橋', '美咲', 'ﾀｶﾊｼ ﾐｻｷ', '第一事業所', '介護', 1, '1995-02-10 00:00:00', '210-0007', '神奈川県川崎市川崎区駅前本町4-4', '', '2024-04-01 00:00:00', NULL, 0, 0, 0, 210000, 10000, 6000),
  (105, '田中', '恵子', 'ﾀﾅｶ ｹｲｺ', '本部', '事務', 1, '1960-09-30 00:00:00', '102-0074', '東京都千代田区九段南5-5-5', '', '2012-06-01 00:00:00', NULL, 1, 1, 2, 120000, 0, 4000),
  (106, '伊藤', '健', 'ｲﾄｳ ｹﾝ', '第一事業所', '介護', 0, '1990-05-05 00:00:00', '530-0001', '大阪府大阪市北区梅田6-6-6', '', '2018-04-01 00:00:00', '2023-09-30 00:00:00', 0, 0, 0, 230000, 12000, 7000);
-- A year's file holds the staff hired by its end; those who left stay one more year.
DELETE FROM 職員 WHERE 入職年月日 > (SELECT 年 FROM 年度) || '-12-31 23:59:59'
  OR 退職年月日 < ((SELECT 年 FROM 年度) - 1) || '-01-01 00:00:00';
