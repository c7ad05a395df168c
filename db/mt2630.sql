-- MT2630 時間帯別売上グラフ：読込テーブルと起動に必要なマスター行
SET client_min_messages = warning;
DROP TABLE IF EXISTS systm, sname, tenpo, tanto, msg, urtzm;

-- システムマスター：会社ごとの期首月（1～12）と締日（0 は月末）
CREATE TABLE systm (
    kaisya  integer PRIMARY KEY,
    hajime  integer NOT NULL,
    sime    integer NOT NULL
);

-- 名称マスター：MAIN 5 は時間帯（SUB 時間帯番号、VALUE1～VALUE2 時）
CREATE TABLE sname (
    kaisya  integer NOT NULL,
    main    integer NOT NULL,
    sub     bigint  NOT NULL,
    name    varchar(40) NOT NULL DEFAULT '',
    value1  numeric(9) NOT NULL DEFAULT 0,
    value2  numeric(9) NOT NULL DEFAULT 0,
    PRIMARY KEY (kaisya, main, sub)
);

CREATE TABLE tenpo (
    kaisya   integer NOT NULL,
    tenpo    integer NOT NULL,
    tenpo_nm varchar(40) NOT NULL,
    PRIMARY KEY (kaisya, tenpo)
);

CREATE TABLE tanto (
    kaisya   integer NOT NULL,
    tanto    bigint  NOT NULL,
    tanto_nm varchar(40) NOT NULL,
    PRIMARY KEY (kaisya, tanto)
);

CREATE TABLE msg (
    msg_no   integer PRIMARY KEY,
    msg_text varchar(200) NOT NULL
);

-- 時間帯別売上：日付（yyyyMMdd）・店舗・時間帯・各分類ごとの数量・売上金額・粗利額
CREATE TABLE urtzm (
    kaisya  integer NOT NULL,
    hiduke  integer NOT NULL,
    tenpo   integer NOT NULL,
    tzone   integer NOT NULL,
    dbnri   integer NOT NULL DEFAULT 0,
    bunri   integer NOT NULL DEFAULT 0,
    bumon   integer NOT NULL DEFAULT 0,
    siire   integer NOT NULL DEFAULT 0,
    maker   bigint  NOT NULL DEFAULT 0,
    class   integer NOT NULL DEFAULT 0,
    syohn   bigint  NOT NULL DEFAULT 0,
    tanto   bigint  NOT NULL DEFAULT 0,
    tokui   bigint  NOT NULL DEFAULT 0,
    report  integer NOT NULL DEFAULT 0,
    itaku   integer NOT NULL DEFAULT 0,
    regi    integer NOT NULL DEFAULT 0,
    kosu    numeric(15, 2) NOT NULL DEFAULT 0,
    urkei   numeric(15) NOT NULL DEFAULT 0,
    sori    numeric(15) NOT NULL DEFAULT 0
);
CREATE INDEX urtzm_idx_1 ON urtzm (kaisya, hiduke, tenpo, tzone);

INSERT INTO systm VALUES (1, 4, 0);

-- 時間帯 0～23 時
INSERT INTO sname (kaisya, main, sub, name, value1, value2)
SELECT 1, 5, h, h || '時台', h, h + 1 FROM generate_series(0, 23) AS h;

INSERT INTO tenpo VALUES (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '郊外店');
INSERT INTO tanto VALUES (1, 1, '管理者'), (1, 12, '販売 一郎'), (1, 345, '販売 花子');

INSERT INTO msg VALUES
 (15, '対象データがありません。'),
 (17, '項目エラーです！'),
 (20, '対象となる、ＰＤＦファイルがありません。'),
 (21, '一般フォルダーが取得できませんでした。'),
 (23, '格納フォルダへのコピー権限がありません。'),
 (24, '即印刷を開始します。'),
 (25, '即印刷が終了しました。'),
 (29, 'ＰＤＦファイル　書出し完了しました。'),
 (37, 'データ取得中です。しばらくお待ちください。'),
 (90, '画面定義ファイルが読めませんでした。');
