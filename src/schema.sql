-- H5015SK 店日別売上表: the tables of the "Mate" database that the program reads and writes.
CREATE TABLE IF NOT EXISTS msg (
    msgno integer PRIMARY KEY,
    msgtx varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS pgm (
    pgmid varchar(10) PRIMARY KEY,
    memo1 varchar(40) NOT NULL
);
-- 店舗日別売上: filled by the store systems.
CREATE TABLE IF NOT EXISTS tenpo_uriage (
    tenpo integer NOT NULL,
    ymd integer NOT NULL,
    uri numeric(13) NOT NULL DEFAULT 0,
    uri_kosu numeric(9) NOT NULL DEFAULT 0,
    kyaku numeric(9) NOT NULL DEFAULT 0,
    PRIMARY KEY (tenpo, ymd)
);
-- 予算 (Mate2): written by clsYOSAN.mclsYOSAN.
CREATE TABLE IF NOT EXISTS yosan (
    kaisya integer NOT NULL,
    tenpo integer NOT NULL,
    kubn integer NOT NULL,
    cd integer NOT NULL,
    ymd integer NOT NULL,
    kisetu integer NOT NULL,
    uriage numeric(13) NOT NULL DEFAULT 0,
    siire numeric(13) NOT NULL DEFAULT 0,
    arari numeric(13) NOT NULL DEFAULT 0,
    zaiko numeric(13) NOT NULL DEFAULT 0,
    aritu numeric(7, 2) NOT NULL DEFAULT 0,
    uriage1 numeric(13) NOT NULL DEFAULT 0,
    siire1 numeric(13) NOT NULL DEFAULT 0,
    arari1 numeric(13) NOT NULL DEFAULT 0,
    zaiko1 numeric(13) NOT NULL DEFAULT 0,
    aritu1 numeric(7, 2) NOT NULL DEFAULT 0,
    yyyymm integer NOT NULL,
    tnmtno integer NOT NULL,
    pgmid varchar(10) NOT NULL,
    tanto integer NOT NULL,
    PRIMARY KEY (kaisya, tenpo, kubn, cd, ymd, kisetu)
);
INSERT INTO pgm VALUES ('H5015SK', '店日別売上表') ON CONFLICT DO NOTHING;
INSERT INTO msg VALUES
    (0, ''),
    (11, '予算を更新しますか？'),
    (20, 'ファイルの書き込みでエラーが発生しました。'),
    (21, '中止しました。'),
    (22, 'ファイルの拡張子がＣＳＶではありません。'),
    (23, 'ファイルの拡張子がＰＤＦではありません。'),
    (26, 'ＣＳＶファイルの書き出し先を指定してください。'),
    (27, 'ＣＳＶファイルの書き出しが完了しました。'),
    (28, 'ＰＤＦファイルの書き出し先を指定してください。'),
    (29, 'ＰＤＦファイルを書き出します。'),
    (37, '出力処理中です。しばらくお待ちください。'),
    (38, '実行中です。'),
    (81, '完了しました。'),
    (115, '予算更新を'),
    (201, '店舗番号を数字で入力してください。'),
    (202, '年月をyyyy/MMの形で正しく入力してください。')
ON CONFLICT DO NOTHING;
