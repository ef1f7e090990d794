-- スタブ: ORCA サーバーのデータベースの代わり (本物の ORCA は入手できない)
-- frmMain.vb の 2 つの検索が読む表と列だけ。日付は ORCA と同じ yyyyMMdd の文字列。
-- 実行: su postgres -c "psql -f stubs/orca.sql"
DROP DATABASE IF EXISTS orca WITH (FORCE);
DROP ROLE IF EXISTS orca;
CREATE ROLE orca LOGIN PASSWORD 'orca';
CREATE DATABASE orca OWNER orca ENCODING 'UTF8' TEMPLATE template0;
\c orca
SET ROLE orca;

-- 病名マスタ (icd10_1_2 が空の修飾語は ICD10 なし)
CREATE TABLE tbl_byomei (byomeicd varchar(7) PRIMARY KEY, icd10_1_2 varchar(5) NOT NULL DEFAULT '');
-- 患者
CREATE TABLE tbl_ptinf (ptid bigint PRIMARY KEY, name varchar(50), kananame varchar(50), sex char(1), birthday char(8));
CREATE TABLE tbl_ptnum (ptid bigint PRIMARY KEY, ptnum varchar(20));
-- 患者病名 (dltflg '1' は削除, nyugaikbn 1:入院 2:外来, tenkikbn 1:治癒 2:死亡 3:中止, utagaiflg 1:疑い 2:急性)
CREATE TABLE tbl_ptbyomei (ptid bigint, byomei varchar(80), byomeicd_1 varchar(7), byomeicd_2 varchar(7) DEFAULT '', byomeicd_3 varchar(7) DEFAULT '',
  sryymd char(8), tenkiymd char(8) DEFAULT '', tenkikbn char(1) DEFAULT '', dltflg char(1) DEFAULT '0', nyugaikbn char(1),
  utagaiflg char(1) DEFAULT '0', syubyoflg char(1) DEFAULT '0', rezemm char(1) DEFAULT '');

INSERT INTO tbl_byomei VALUES
  ('4659007', 'J069'), ('4660003', 'J060'), ('4660008', 'J209'), ('2500013', 'E119'),
  ('5350014', 'K297'), ('5350005', 'K295'), ('2056', ''), ('8833421', ''), ('7800017', '');

INSERT INTO tbl_ptinf VALUES
  (1, '山田　太郎', 'ヤマダ　タロウ', '1', '19881130'),
  (2, '佐藤　花子', 'サトウ　ハナコ', '2', '19890108'),
  (3, '鈴木　一郎', 'スズキ　イチロウ', '1', '19500505');
INSERT INTO tbl_ptnum VALUES (1, '00001'), (2, '00002'), (3, '00003');

INSERT INTO tbl_ptbyomei (ptid, byomei, byomeicd_1, byomeicd_2, byomeicd_3, sryymd, tenkiymd, tenkikbn, dltflg, nyugaikbn, utagaiflg, syubyoflg) VALUES
  (1, '急性上気道炎', '4659007', '', '', '20261102', '20261110', '1', '0', '2', '0', '1'),
  (2, '急性上気道炎', '4659007', '', '', '20261104', '', '', '0', '1', '1', '0'),
  (3, '急性喉頭咽頭炎', '4660003', '', '', '20261106', '20261120', '2', '0', '2', '2', '0'),
  (1, '急性喉頭咽頭炎', '4660003', '', '', '20261107', '', '', '0', '2', '0', '0'),
  (2, '胃炎', '5350014', '', '', '20261108', '20261112', '3', '0', '1', '0', '0'),
  (3, '慢性胃炎', '5350005', '', '', '20261118', '', '', '0', '1', '0', '0'),
  (3, '胃炎', '5350014', '', '', '20261116', '', '', '1', '2', '0', '0'),
  (3, '急性気管支炎', '2056', '4660008', '', '20261110', '', '', '0', '2', '0', '0'),
  (1, '２型糖尿病', '2056', '8833421', '2500013', '20261112', '', '', '0', '2', '0', '0'),
  (2, '不明熱', '7800017', '', '', '20261114', '', '', '0', '2', '0', '0');

-- 改ページを見るための急性上気道炎の患者 60 人 (外来、偶数日)
INSERT INTO tbl_ptinf SELECT n, '患者　' || n, 'カンジャ　' || n, (n % 2 + 1)::text, '19700101' FROM generate_series(101, 160) n;
INSERT INTO tbl_ptnum SELECT n, lpad(n::text, 5, '0') FROM generate_series(101, 160) n;
INSERT INTO tbl_ptbyomei (ptid, byomei, byomeicd_1, sryymd, nyugaikbn) SELECT n, '急性上気道炎', '4659007', '20261120', '2' FROM generate_series(101, 160) n;
