-- Stand-in for the payroll product's SYOKUIN file of one year: staff and their calculation kinds.
CREATE TABLE 基本情報 (
  職員ID LONG, 名字 VARCHAR(20), 名前 VARCHAR(20), ﾌﾘｶﾞﾅ VARCHAR(40), 所属名 VARCHAR(50), 配属名 VARCHAR(50),
  性別 INTEGER, 生年月日 DATE, 郵便番号 VARCHAR(10), 住所1 VARCHAR(100), 住所2 VARCHAR(100),
  入職年月日 DATE, 退職年月日 DATE, 勤務種別 INTEGER, 勤務形態 INTEGER
);
CREATE TABLE 計算区分 (
  職員ID LONG, 給与計算 INTEGER, 賞与支給 INTEGER, 在職状況 INTEGER, 税金欄 INTEGER,
  医療保険 INTEGER, 介護保険 INTEGER, 年金 INTEGER, 雇用保険 INTEGER
);
CREATE TABLE 本人区分 (職員ID LONG, 障害者 INTEGER, 寡婦 INTEGER);
CREATE TABLE 家族区分 (
  職員ID LONG, 配偶者 INTEGER, その他扶養者 INTEGER, 特定扶養者 INTEGER, 年少扶養親族 INTEGER, 老人扶養 INTEGER,
  同居老親等 INTEGER, 一般障害者 INTEGER, 特別障害者 INTEGER, 同居特別障害者 INTEGER
);
INSERT INTO 基本情報
  SELECT 職員ID, 名字, 名前, ﾌﾘｶﾞﾅ, 所属名, 配属名, 性別, 生年月日, 郵便番号, 住所1, 住所2,
         入職年月日, 退職年月日, 勤務種別, 勤務形態 FROM 職員;
-- 介護保険 from 40 years of age; 在職状況 2 for those who left.
INSERT INTO 計算区分
  SELECT 職員ID, 給与計算, 0, IIF(退職年月日 IS NULL, 0, 2), 1, 1,
         IIF((SELECT 年 FROM 年度) - CAST(substr(生年月日, 1, 4) AS INTEGER) >= 40, 1, 0), 1, 1 FROM 職員;
INSERT INTO 本人区分 SELECT 職員ID, 0, 0 FROM 職員;
-- 山田 has a spouse with the deduction and a child under 16.
INSERT INTO 家族区分 SELECT 職員ID, IIF(職員ID = 101, 2, 0), 0, 0, IIF(職員ID = 101, 1, 0), 0, 0, 0, 0, 0 FROM 職員;
