-- Stand-in for the POS register's own Jet databases under PosDbFolder (PcSys.dat, PcUri.dat,
-- PcMst.dat), for tests and tries: one DDL that makes each of the three files on the Jet stand-in
-- (sqlite3 PcSys.dat ".read Register.sql", likewise PcUri.dat and PcMst.dat). The tables and
-- columns are those that Regi reads and writes.

-- PcSys.dat: one row per register close.
CREATE TABLE T_システム日付 (
  システム日付 DATETIME,
  レジ番号 INT,
  精算フラグ INT
);

-- PcUri.dat: the receipts and their lines.
CREATE TABLE T_売上伝票 (
  登録番号 INTEGER PRIMARY KEY AUTOINCREMENT,
  レジ番号 INT, 売上区分 INT, システム日付 DATETIME, 伝票番号 DOUBLE, 得意先コード DOUBLE, 担当者コード DOUBLE,
  得意先名 TEXT, 納入先コード DOUBLE, 現場コード DOUBLE,
  金額 CURRENCY, 消費税 CURRENCY, クレジット CURRENCY, 金券 CURRENCY, クーポン券 CURRENCY, 振込 CURRENCY,
  Edy CURRENCY, 総額 CURRENCY, 預り金額 CURRENCY, おつり CURRENCY, 実売上日付 DATETIME, 付加ポイント CURRENCY,
  ポイント1 INT, ポイント2 INT, ポイント3 INT, ポイント4 INT, ポイント5 INT,
  ポイント6 INT, ポイント7 INT, ポイント8 INT, ポイント9 INT, ポイント10 INT,
  クレジットコード INT, クレジット名 TEXT, 金券名 TEXT, クーポン券名 TEXT, 客層コード INT, レジ担当者コード DOUBLE,
  金券枚数 INT, レシート再発行 INT, 領収書再発行 INT
);

CREATE TABLE T_売上伝票明細 (
  売上伝票登録番号 INT, 売上伝票番号明細 INT, 経費登録番号 INT, 行 INT, 取引区分 INT, 税区分 INT,
  商品コード TEXT, 商品名 TEXT, 数量 CURRENCY, TMP数量 INT, 単価 CURRENCY, 割引 INT, 値引 CURRENCY,
  金額 CURRENCY, 消費税 CURRENCY, 本体価格 CURRENCY, 操作コード INT, 割引金額 CURRENCY, 値引金額 CURRENCY,
  ポイント加算 INT, 単位 TEXT, HT担当者コード TEXT, OES伝票番号 TEXT, 人数 INT
);

-- PcMst.dat: the masters the program sends to the register.
CREATE TABLE T_商品マスタ (
  商品コード TEXT, 予備コード TEXT, 商品名 TEXT, 商品名2 TEXT, 商品名3 TEXT, フリガナ TEXT, 部門コード INT,
  仕入先コード TEXT, 単価 CURRENCY, 原価 CURRENCY, 消費税区分 INT, 登録日 DATETIME, 変更日 DATETIME,
  単価1 CURRENCY, 単価2 CURRENCY, 単価3 CURRENCY, 単価4 CURRENCY, 単価5 CURRENCY, 単位 TEXT,
  単価小数桁 INT, 数量小数桁 INT, 金額端数処理 INT
);
CREATE TABLE T_仕入先マスタ (
  仕入先コード TEXT, 仕入先名 TEXT, 登録日 DATETIME, 変更日 DATETIME, フリガナ TEXT, 郵便番号 TEXT, 住所1 TEXT,
  電話番号 TEXT, FAX番号 TEXT
);
CREATE TABLE T_得意先マスタ (
  得意先コード DOUBLE, 得意先名 TEXT, フリガナ TEXT, 郵便番号 TEXT, 住所1 TEXT, 住所2 TEXT, 電話番号 TEXT,
  FAX番号 TEXT, 得意先区分コード INT, 売掛現在残 CURRENCY, 主担当者名 TEXT, 敬称 TEXT, アドレス TEXT,
  登録日 DATETIME, 変更日 DATETIME
);
CREATE TABLE T_担当者マスタ (担当者コード INT, 担当者名 TEXT, フリガナ TEXT, 作成日時 DATETIME, 更新日時 DATETIME);
CREATE TABLE T_部門マスタ (部門コード INT, 部門名 TEXT, 売上課税区分 INT, 作成日時 DATETIME, 更新日時 DATETIME);
CREATE TABLE T_得意先区分マスタ (得意先区分コード INT, 得意先区分名 TEXT, 作成日時 DATETIME, 更新日時 DATETIME);
CREATE TABLE T_得意先別商品別単価マスタ (得意先コード DOUBLE, 商品コード TEXT, 単価 CURRENCY, 税区分 INT);
CREATE TABLE T_現在庫マスタ (
  コード TEXT, 商品名 TEXT, 倉庫コード INT, 倉庫名 TEXT, 現在庫 DOUBLE, 適正在庫 DOUBLE, 更新日 DATETIME
);
CREATE TABLE T_納入先マスタ (
  納入先コード INT, 納入先名1 TEXT, 納入先名2 TEXT, フリガナ TEXT, 敬称 TEXT, 郵便番号 TEXT, 住所1 TEXT,
  住所2 TEXT, 電話番号 TEXT, FAX番号 TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT
);
CREATE TABLE T_部門1マスタ (部門1コード INT, 部門1名 TEXT, フリガナ TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT);
CREATE TABLE T_部門2マスタ (部門2コード INT, 部門2名 TEXT, フリガナ TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT);
CREATE TABLE T_部門3マスタ (部門3コード INT, 部門3名 TEXT, フリガナ TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT);
CREATE TABLE T_部門4マスタ (部門4コード INT, 部門4名 TEXT, フリガナ TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT);
CREATE TABLE T_部門5マスタ (部門5コード INT, 部門5名 TEXT, フリガナ TEXT, 登録日 DATETIME, 変更日 DATETIME, 送信 INT);
