-- MT2412 商品在庫問合せ表: tables and messages (PostgreSQL). Master and movement data are the user's.
CREATE TABLE SYSTM (KAISYA integer NOT NULL, HAJIME integer NOT NULL DEFAULT 4, SIME integer NOT NULL DEFAULT 31,
    PRIMARY KEY (KAISYA));
CREATE TABLE SNAME (KAISYA integer NOT NULL, MAIN integer NOT NULL, SUB bigint NOT NULL,
    NAME varchar(40) NOT NULL DEFAULT '', VALUE1 numeric(15, 3) NOT NULL DEFAULT 0, PRIMARY KEY (KAISYA, MAIN, SUB));
CREATE TABLE TENPO (KAISYA integer NOT NULL, TENPO integer NOT NULL, TENPONM varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (KAISYA, TENPO));
CREATE TABLE BUMON (KAISYA integer NOT NULL, BUMON integer NOT NULL, BUMONNM varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (KAISYA, BUMON));
CREATE TABLE SIIRE (KAISYA integer NOT NULL, SIIRE integer NOT NULL, SIIRENM varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (KAISYA, SIIRE));
CREATE TABLE MAKER (KAISYA integer NOT NULL, MAKER integer NOT NULL, MAKERNM varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (KAISYA, MAKER));
CREATE TABLE TANTO (KAISYA integer NOT NULL, TANTO integer NOT NULL, TANTONM varchar(40) NOT NULL DEFAULT '',
    PRIMARY KEY (KAISYA, TANTO));
CREATE TABLE HINBAN (KAISYA integer NOT NULL, MAKER integer NOT NULL, HINBAN varchar(20) NOT NULL,
    HINBANNM varchar(40) NOT NULL DEFAULT '', PRIMARY KEY (KAISYA, MAKER, HINBAN));
CREATE TABLE SYOHN (KAISYA integer NOT NULL, TENPO integer NOT NULL, JAN bigint NOT NULL,
    SYOHNNM varchar(40) NOT NULL DEFAULT '', BUMON integer NOT NULL DEFAULT 0, SIIRE integer NOT NULL DEFAULT 0,
    MAKER integer NOT NULL DEFAULT 0, DKIN numeric(11, 2) NOT NULL DEFAULT 0, UKIN numeric(11, 2) NOT NULL DEFAULT 0,
    ESDATE integer NOT NULL DEFAULT 0, UDATE integer NOT NULL DEFAULT 0, HINBAN varchar(20) NOT NULL DEFAULT '',
    COLONO integer NOT NULL DEFAULT 0, COLOR varchar(20) NOT NULL DEFAULT '', SIZENO integer NOT NULL DEFAULT 0,
    SSIZE varchar(20) NOT NULL DEFAULT '', PRIMARY KEY (KAISYA, TENPO, JAN));
-- 日別在庫移動: every quantity is signed as it changes stock (out and loss negative), except sales (positive: sold).
CREATE TABLE URTZM (KAISYA integer NOT NULL, TENPO integer NOT NULL, JAN bigint NOT NULL, HIDUKE integer NOT NULL,
    SIR_KOSU numeric(11) NOT NULL DEFAULT 0, SIR_H_KOSU numeric(11) NOT NULL DEFAULT 0,
    IDO_O_KOSU numeric(11) NOT NULL DEFAULT 0, IDO_I_KOSU numeric(11) NOT NULL DEFAULT 0,
    FUR_O_KOSU numeric(11) NOT NULL DEFAULT 0, FUR_I_KOSU numeric(11) NOT NULL DEFAULT 0,
    ZAI_R_KOSU numeric(11) NOT NULL DEFAULT 0, URI_KOSU numeric(11) NOT NULL DEFAULT 0,
    URI_T_KOSU numeric(11) NOT NULL DEFAULT 0, PRIMARY KEY (KAISYA, TENPO, JAN, HIDUKE));
CREATE INDEX urtzm_idx_1 ON URTZM (KAISYA, JAN, HIDUKE);
CREATE TABLE MSG (MSGNO integer NOT NULL, MSG1 varchar(100) NOT NULL, PRIMARY KEY (MSGNO));

INSERT INTO MSG (MSGNO, MSG1) VALUES
    (15, '該当するデータがありません。'),
    (17, '入力に誤りがあります。'),
    (20, 'ファイルを開けませんでした。'),
    (21, 'ファイル名が入力されていません。'),
    (22, 'ＣＳＶ書出しを取り消しました。'),
    (23, 'ＰＤＦ書出しを取り消しました。'),
    (26, 'ＣＳＶファイル名を指定してください。'),
    (27, 'ＣＳＶ書出しが終了しました。'),
    (29, 'ＰＤＦファイルを書き出します。'),
    (37, '集計しています。しばらくお待ちください。'),
    (60, 'を入力してください。'),
    (90, '画面定義ファイルを読めませんでした。');
