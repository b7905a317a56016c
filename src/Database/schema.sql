-- PremiumKanri databases: PremU (受付, default), PremJ (受給者), 臨時福祉給付金_メモ (メモ). Load: mysql -u root < schema.sql
SET NAMES utf8mb4;
DROP DATABASE IF EXISTS PremU;
DROP DATABASE IF EXISTS PremJ;
DROP DATABASE IF EXISTS 臨時福祉給付金_メモ;
CREATE DATABASE PremU CHARACTER SET utf8mb4 COLLATE utf8mb4_uca1400_as_ci;
CREATE DATABASE PremJ CHARACTER SET utf8mb4 COLLATE utf8mb4_uca1400_as_ci;
CREATE DATABASE 臨時福祉給付金_メモ CHARACTER SET utf8mb4 COLLATE utf8mb4_uca1400_as_ci;

USE PremU;
CREATE TABLE 項目名 (
  項目種別コード varchar(2) NOT NULL, キー１ varchar(10) NOT NULL, キー２ varchar(10) NOT NULL,
  翻訳１ varchar(255), 翻訳２ varchar(255), 属性１ varchar(255), 属性２ varchar(255), 属性３ varchar(255),
  PRIMARY KEY (項目種別コード, キー１, キー２));

CREATE TABLE 定額給付情報 (
  種別コード tinyint NOT NULL, 国籍区分 tinyint NOT NULL, 世帯コード bigint NOT NULL,
  支給番号 bigint, 世帯人数 int, 代表者番号 bigint, 申請者番号 bigint,
  バーコード varchar(15), 前年度バーコード varchar(15), 状態フラグ int, 給付方法 char(1), 給付額計 int,
  送付番号 int, 再送付番号 int, 受付場所コード varchar(10), 受付端末 varchar(20),
  審査結果 char(1), 振込み結果 char(1), 申請勧奨不達 char(1),
  返戻理由 varchar(10), 不備理由 varchar(10), 振込み障害理由 varchar(10), 返金理由 varchar(10), 組戻し理由 varchar(10),
  発送日 datetime, 返戻日 datetime, 再発送日 datetime, 受付日 datetime, 口座情報登録日 datetime,
  審査日 datetime, 審査日時 datetime(3), 審査中設定日 datetime, 支給通知書発送日 datetime,
  振込み予定日 datetime, 振込み日 datetime, 辞退日 datetime, 返金日 datetime, 返金対象登録日 datetime,
  返金口座登録日 datetime, 返金データ作成日 datetime, 返金依頼書発送日 datetime, 返金受領書発送日 datetime,
  勧奨通知送付日 datetime, 不備通知送付日 datetime, 申請書転送日 datetime, 勧奨通知転送日 datetime,
  組戻し通知発送日 datetime, 応援券発送日 datetime,
  PRIMARY KEY (種別コード, 国籍区分, 世帯コード), KEY IX_バーコード (バーコード));

CREATE TABLE 振込情報 (
  種別コード tinyint NOT NULL, 国籍区分 tinyint NOT NULL, 世帯コード bigint NOT NULL,
  支給方法区分 char(1), 金融機関区分 char(1), 金融機関コード smallint, 支店コード int,
  口座種類コード char(1), 口座番号 int, 口座名義人カナ varchar(100), 削除フラグ char(1),
  PRIMARY KEY (種別コード, 国籍区分, 世帯コード));
CREATE TABLE 返金口座情報 LIKE 振込情報;

CREATE TABLE 銀行マスタ (
  銀行コード varchar(4) NOT NULL, 支店コード varchar(3) NOT NULL, 銀行名 varchar(100), 支店名 varchar(100),
  PRIMARY KEY (銀行コード, 支店コード));

CREATE TABLE 検索表示履歴_個別受付 (
  履歴番号 bigint NOT NULL AUTO_INCREMENT, 処理日時 datetime(3) NOT NULL, ユーザーID varchar(10) NOT NULL,
  画面名 varchar(50), 種別コード tinyint NOT NULL, 国籍区分 tinyint NOT NULL, 世帯コード bigint NOT NULL,
  代表者番号 bigint, 代表者氏名 varchar(100), 処理実施場所 varchar(10), 処理端末 varchar(20),
  PRIMARY KEY (処理日時 DESC, 履歴番号), KEY IX_履歴番号 (履歴番号));

CREATE VIEW v項目名_詳細設定 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='41';
CREATE VIEW v項目名_続柄 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='02';
CREATE VIEW v項目名_自治体 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A1';
CREATE VIEW v項目名_基準日 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A2';
CREATE VIEW v項目名_性別 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A3';
CREATE VIEW v項目名_受付場所 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A4';
CREATE VIEW v項目名_定額給付額区分 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A5';
CREATE VIEW v項目名_子育て給付金区分 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A6';
CREATE VIEW v項目名_返戻理由 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A7';
CREATE VIEW v項目名_不備理由 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A8';
CREATE VIEW v項目名_振込み障害理由 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='A9';
CREATE VIEW v項目名_返金理由 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='B1';
CREATE VIEW v項目名_組戻し理由 AS SELECT キー１,キー２,翻訳１,翻訳２,属性１,属性２,属性３ FROM 項目名 WHERE 項目種別コード='B2';

USE PremJ;
CREATE TABLE 個人情報 (
  個人番号 bigint NOT NULL, 世帯コード bigint NOT NULL, 本世帯コード bigint, 国籍区分 tinyint, 住民区分 char(1),
  漢字氏名 varchar(100), カナ氏名 varchar(100), 通称名漢字 varchar(100), 通称名カナ varchar(100), 英字氏名 varchar(100),
  氏名利用区分 char(1), 生年月日 varchar(8), 性別 char(1), 続柄コード varchar(10), 続柄名 varchar(50), 電話番号 varchar(20),
  現住所郵便番号 varchar(7), 現住所１ varchar(200), 現住所２ varchar(200), 現住所住所コード varchar(20),
  送付先宛名 varchar(100), 送付先カナ varchar(100), 送付先郵便番号 varchar(7), 送付先住所１ varchar(200), 送付先住所２ varchar(200), 送付先住所コード varchar(20),
  異動先郵便番号 varchar(7), 異動先住所１ varchar(200), 異動先住所２ varchar(200), 異動先住所コード varchar(20), 異動先自治体コード varchar(6),
  基準日郵便番号 varchar(7), 基準日住所１ varchar(200), 基準日住所２ varchar(200), 基準日住所コード varchar(20),
  住民日 varchar(8), 消除日 varchar(8), 消除事由コード varchar(4),
  定額給付額区分 char(1), 子育て給付金フラグ char(1), 定額給付辞退フラグ char(1), 定額給付辞退日 varchar(8),
  子育て給付辞退フラグ char(1), 子育て給付辞退日 varchar(8), 臨時給付返金フラグ char(1), 臨時給付返金日 varchar(8),
  子育て給付返金フラグ char(1), 子育て給付返金日 varchar(8), 成年被後見人フラグ char(1),
  ＤＶフラグ char(1), 扶養主フラグ char(1), 被扶養者フラグ char(1), 税区分 varchar(2),
  臨時給付判定履歴 varchar(20), 子育て給付判定履歴 varchar(20), 臨給表示順 varchar(2), 子育表示順 varchar(2),
  加算項目０１ varchar(10), 加算項目０２ varchar(10), 加算項目０３ varchar(10), 加算項目０４ varchar(10), 加算項目０５ varchar(10),
  加算項目０６ varchar(10), 加算項目０７ varchar(10), 加算項目０８ varchar(10), 加算項目０９ varchar(10), 加算項目１０ varchar(10),
  加算項目１１ varchar(10), 加算項目１２ varchar(10), 加算項目１３ varchar(10), 加算項目１４ varchar(10), 加算項目１５ varchar(10),
  前年障害支払確認 char(1), 未申告 char(1), 申請書シーケンス番号 varchar(10), 子育申請書シーケンス番号 varchar(10),
  子育公務員 char(1), 除外１ char(1), 申請書画像ファイル名 varchar(255), 申請書画像パス varchar(255), 代理人氏名 varchar(100),
  課税状況 varchar(10), 在留資格 varchar(50), 平成27年度支給状況 varchar(10), 定額給付リスト区分 varchar(10),
  PRIMARY KEY (個人番号), KEY IX_世帯コード (世帯コード));

USE 臨時福祉給付金_メモ;
CREATE TABLE メモ情報 (
  種別コード tinyint NOT NULL, 国籍区分 tinyint NOT NULL, 世帯コード bigint NOT NULL, メモ text,
  PRIMARY KEY (種別コード, 国籍区分, 世帯コード));

-- history tables: the base row plus the seven columns C受付履歴管理 fills itself
USE PremU;
CREATE TABLE 受付処理履歴_給付情報 LIKE 定額給付情報;
CREATE TABLE 受付処理履歴_振込情報 LIKE 振込情報;
CREATE TABLE 受付処理履歴_返金口座情報 LIKE 振込情報;
CREATE TABLE 受付処理履歴_個人情報 LIKE PremJ.個人情報;
CREATE TABLE 受付処理履歴_メモ情報 LIKE 臨時福祉給付金_メモ.メモ情報;
ALTER TABLE 受付処理履歴_給付情報 ADD (履歴番号 int NOT NULL, 処理種別 tinyint, 処理日時 datetime(3), ユーザー名 varchar(20), 処理実施場所 varchar(10), 給付種別 int, 処理端末 varchar(20)),
  DROP PRIMARY KEY, ADD PRIMARY KEY (種別コード, 国籍区分, 世帯コード, 履歴番号);
ALTER TABLE 受付処理履歴_振込情報 ADD (履歴番号 int NOT NULL, 処理種別 tinyint, 処理日時 datetime(3), ユーザー名 varchar(20), 処理実施場所 varchar(10), 給付種別 int, 処理端末 varchar(20)),
  DROP PRIMARY KEY, ADD PRIMARY KEY (種別コード, 国籍区分, 世帯コード, 履歴番号);
ALTER TABLE 受付処理履歴_返金口座情報 ADD (履歴番号 int NOT NULL, 処理種別 tinyint, 処理日時 datetime(3), ユーザー名 varchar(20), 処理実施場所 varchar(10), 給付種別 int, 処理端末 varchar(20)),
  DROP PRIMARY KEY, ADD PRIMARY KEY (種別コード, 国籍区分, 世帯コード, 履歴番号);
ALTER TABLE 受付処理履歴_個人情報 ADD (履歴番号 int NOT NULL, 処理種別 tinyint, 処理日時 datetime(3), ユーザー名 varchar(20), 処理実施場所 varchar(10), 給付種別 int, 処理端末 varchar(20)),
  DROP PRIMARY KEY, ADD PRIMARY KEY (個人番号, 履歴番号);
ALTER TABLE 受付処理履歴_メモ情報 ADD (履歴番号 int NOT NULL, 処理種別 tinyint, 処理日時 datetime(3), ユーザー名 varchar(20), 処理実施場所 varchar(10), 給付種別 int, 処理端末 varchar(20)),
  DROP PRIMARY KEY, ADD PRIMARY KEY (種別コード, 国籍区分, 世帯コード, 履歴番号);

-- functions; ASFN_日付変換('yyyyMMdd', format, kind): g era (kind 0 平成/平/H, 1 H, 2 4, 3 h), yy era year, yyyy year, MM/M, dd/d
USE PremJ;
DELIMITER //
CREATE FUNCTION ASFN_日付変換(p_date varchar(20), p_fmt varchar(50), p_kind int) RETURNS varchar(100) DETERMINISTIC
BEGIN
  DECLARE d date; DECLARE v_name varchar(2); DECLARE v_letter char(1); DECLARE v_no char(1);
  DECLARE v_base, v_has_g, r int; DECLARE i int DEFAULT 1; DECLARE c varchar(1); DECLARE v_out varchar(100) DEFAULT '';
  IF p_fmt IS NULL OR TRIM(p_date) NOT REGEXP '^[0-9]{8}$' THEN RETURN NULL; END IF;
  SET d = STR_TO_DATE(TRIM(p_date), '%Y%m%d');
  IF d IS NULL OR d < '1868-01-01' THEN RETURN NULL; END IF;
  IF d >= '2019-05-01' THEN SET v_name='令和', v_letter='R', v_no='5', v_base=2018;
  ELSEIF d >= '1989-01-08' THEN SET v_name='平成', v_letter='H', v_no='4', v_base=1988;
  ELSEIF d >= '1926-12-25' THEN SET v_name='昭和', v_letter='S', v_no='3', v_base=1925;
  ELSEIF d >= '1912-07-30' THEN SET v_name='大正', v_letter='T', v_no='2', v_base=1911;
  ELSE SET v_name='明治', v_letter='M', v_no='1', v_base=1867;
  END IF;
  SET v_has_g = LOCATE('g', BINARY p_fmt) > 0;
  WHILE i <= CHAR_LENGTH(p_fmt) DO
    SET c = SUBSTRING(p_fmt, i, 1), r = 1;
    WHILE BINARY SUBSTRING(p_fmt, i + r, 1) = BINARY c DO SET r = r + 1; END WHILE;
    SET v_out = CONCAT(v_out, CASE BINARY c
      WHEN 'g' THEN CASE p_kind WHEN 1 THEN v_letter WHEN 2 THEN v_no WHEN 3 THEN LOWER(v_letter)
                    ELSE CASE WHEN r >= 3 THEN v_name WHEN r = 2 THEN LEFT(v_name, 1) ELSE v_letter END END
      WHEN 'y' THEN CASE WHEN r >= 3 THEN YEAR(d) WHEN r = 1 THEN IF(v_has_g, YEAR(d) - v_base, MOD(YEAR(d), 100)) ELSE LPAD(IF(v_has_g, YEAR(d) - v_base, MOD(YEAR(d), 100)), 2, '0') END
      WHEN 'M' THEN IF(r = 1, MONTH(d), LPAD(MONTH(d), 2, '0'))
      WHEN 'd' THEN IF(r = 1, DAY(d), LPAD(DAY(d), 2, '0'))
      ELSE REPEAT(c, r) END);
    SET i = i + r;
  END WHILE;
  RETURN v_out;
END//
CREATE FUNCTION ASFN_年齢(p_base varchar(20), p_birth varchar(20)) RETURNS int DETERMINISTIC
BEGIN
  IF STR_TO_DATE(TRIM(p_base), '%Y%m%d') IS NULL OR STR_TO_DATE(TRIM(p_birth), '%Y%m%d') IS NULL THEN RETURN NULL; END IF;
  RETURN TIMESTAMPDIFF(YEAR, STR_TO_DATE(TRIM(p_birth), '%Y%m%d'), STR_TO_DATE(TRIM(p_base), '%Y%m%d'));
END//
CREATE FUNCTION ASFN_異動事由(p_code varchar(10)) RETURNS varchar(100) DETERMINISTIC
  RETURN NULLIF(TRIM(p_code), '')//
CREATE FUNCTION ASFN_税非課(p_fuyou varchar(10), p_zei varchar(10), p_kbn varchar(10)) RETURNS varchar(10) DETERMINISTIC
  RETURN ''//
USE PremU//
CREATE FUNCTION ASFN_日付変換(p_date varchar(20), p_fmt varchar(50), p_kind int) RETURNS varchar(100) DETERMINISTIC
  RETURN PremJ.ASFN_日付変換(p_date, p_fmt, p_kind)//
CREATE FUNCTION ASFN_性別(p_code varchar(10)) RETURNS varchar(255) READS SQL DATA
  RETURN (SELECT 翻訳１ FROM v項目名_性別 WHERE キー１ = p_code LIMIT 1)//
CREATE FUNCTION ASFN_税非課(p_fuyou varchar(10), p_zei varchar(10), p_kbn varchar(10)) RETURNS varchar(10) DETERMINISTIC
  RETURN ''//
DELIMITER ;

-- 項目名 rows the program reads (views: A1 自治体, A2 基準日, A3 性別, A4 受付場所, A5/A6 給付額, A7-B2 理由)
INSERT INTO 項目名 (項目種別コード, キー１, キー２, 翻訳１, 翻訳２, 属性１, 属性２, 属性３) VALUES
 ('00','41','0','詳細設定',NULL,NULL,NULL,NULL),
 ('41','042','0','帳票ファイル出力先',NULL,'',NULL,NULL),
 ('41','091','0','機能使用_受付',NULL,'1',NULL,NULL),
 ('41','092','0','機能使用_審査OK',NULL,'1',NULL,NULL),
 ('41','093','0','機能使用_審査NG',NULL,'1',NULL,NULL),
 ('41','101','0','支給区分選択',NULL,'1',NULL,NULL),
 ('41','102','0','機能使用_検索表示履歴',NULL,'1',NULL,NULL),
 ('02','01','0','世帯主',NULL,NULL,'1',NULL),
 ('02','02','0','妻',NULL,NULL,NULL,NULL),
 ('02','03','0','子',NULL,NULL,'2',NULL),
 ('02','04','0','母',NULL,NULL,NULL,NULL),
 ('38','4','0','貯蓄','4',NULL,NULL,NULL),
 ('49','0','1','',NULL,NULL,NULL,NULL),
 ('49','1','1','',NULL,NULL,NULL,NULL),
 ('61','1','0',NULL,'','0',NULL,NULL),
 ('62','1','0',NULL,'ＭＳ 明朝',NULL,NULL,NULL),
 ('65','1','0',NULL,'15','1','0','0'),
 ('65','2','0',NULL,'15','1','0','0'),
 ('66','1','0',NULL,'1','',  '',  NULL),
 ('66','2','0',NULL,'1','',  '',  NULL),
 ('67','1','0',NULL,NULL,'','',''),
 ('A1','1','0','サンプル市',NULL,NULL,NULL,NULL),
 ('A1','2','0','見本　一郎',NULL,NULL,NULL,NULL),
 ('A1','3','0','市長',NULL,NULL,NULL,NULL),
 ('A1','4','0','令和7年3月31日',NULL,NULL,NULL,NULL),
 ('A1','5','0','サンプル市　福祉部　給付金担当',NULL,NULL,NULL,NULL),
 ('A1','6','0','000-000-0000',NULL,NULL,NULL,NULL),
 ('A1','84','0','999999',NULL,NULL,NULL,NULL),
 ('A2','1','0','20240101',NULL,NULL,NULL,NULL),
 ('A3','1','0','男',NULL,NULL,NULL,NULL),
 ('A3','2','0','女',NULL,NULL,NULL,NULL),
 ('A4','01','0','本庁',NULL,NULL,NULL,NULL),
 ('A4','02','0','北支所',NULL,NULL,NULL,NULL),
 ('A5','1','0','対象','10000',NULL,NULL,NULL),
 ('A5','2','0','加算対象','15000',NULL,NULL,NULL),
 ('A6','1','0','対象','10000',NULL,NULL,NULL),
 ('A6','2','0','対象児童','10000',NULL,NULL,NULL),
 ('A7','1','0','宛所不明',NULL,NULL,NULL,NULL),
 ('A7','2','0','転居先不明',NULL,NULL,NULL,NULL),
 ('A8','1','0','書類不足',NULL,NULL,NULL,NULL),
 ('A8','2','0','口座情報不備',NULL,NULL,NULL,NULL),
 ('A9','1','0','口座なし',NULL,NULL,NULL,NULL),
 ('A9','2','0','名義相違',NULL,NULL,NULL,NULL),
 ('B1','1','0','重複受給',NULL,NULL,NULL,NULL),
 ('B1','2','0','受給資格なし',NULL,NULL,NULL,NULL),
 ('B2','1','0','口座相違',NULL,NULL,NULL,NULL);
