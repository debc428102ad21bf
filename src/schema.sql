-- MT5051 売上履歴問合せ：PostgreSQL スキーマ（元の Oracle サーバーの代わり）
CREATE TABLE M_MSG (MSGNO integer PRIMARY KEY, MSG text NOT NULL);
CREATE SEQUENCE SEQ_PRINT_999;

CREATE TABLE M_TENPO  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_BUMON  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_SIIRE  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_MAKER  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_DBNRI  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_BUNRI  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_CLASS  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_REGMF  (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_KISETU (KAISYA integer, CD integer, NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_TANTO  (KAISYA integer, CD bigint,  NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_KYAKU  (KAISYA integer, CD bigint,  NM text NOT NULL, PRIMARY KEY (KAISYA, CD));
CREATE TABLE M_SYOHN  (KAISYA integer, TENPO integer, CD bigint, NM text NOT NULL, HINBAN text NOT NULL DEFAULT '',
                       COLOR integer NOT NULL DEFAULT 0, SIZE integer NOT NULL DEFAULT 0, PRIMARY KEY (KAISYA, TENPO, CD));
CREATE TABLE M_SNAME  (KAISYA integer, MAIN integer, SUB bigint, NM text NOT NULL DEFAULT '', VALUE1 numeric NOT NULL DEFAULT 0,
                       PRIMARY KEY (KAISYA, MAIN, SUB));
CREATE TABLE M_SYSTM  (KAISYA integer PRIMARY KEY, HAJIME integer NOT NULL, SIME integer NOT NULL);

-- 売上明細（KUBN 1:売上 2:返品、TAXKUBN 1 は S 付きの金額を使う）
CREATE TABLE T_URIAGE (
  KAISYA integer, S_DATE integer, TENPO integer, REGNO integer, DENP integer, KUBN integer, GYO integer,
  UTIME integer NOT NULL DEFAULT 0, BUMON integer NOT NULL DEFAULT 0, JAN bigint NOT NULL DEFAULT 0,
  KYAKU bigint NOT NULL DEFAULT 0, KOSU integer NOT NULL DEFAULT 0, TAXKUBN integer NOT NULL DEFAULT 0,
  URKIN integer NOT NULL DEFAULT 0, URKEI integer NOT NULL DEFAULT 0, NEBK integer NOT NULL DEFAULT 0,
  URKINS integer NOT NULL DEFAULT 0, URKEIS integer NOT NULL DEFAULT 0, NEBKS integer NOT NULL DEFAULT 0,
  MAKER integer NOT NULL DEFAULT 0, DBNRI integer NOT NULL DEFAULT 0, BUNRI integer NOT NULL DEFAULT 0,
  SIIRE integer NOT NULL DEFAULT 0, CLASS integer NOT NULL DEFAULT 0, TANTO bigint NOT NULL DEFAULT 0,
  COLOR integer NOT NULL DEFAULT 0, SIZE integer NOT NULL DEFAULT 0, KISETU integer NOT NULL DEFAULT 0,
  PRIMARY KEY (KAISYA, S_DATE, TENPO, REGNO, DENP, KUBN, GYO));

INSERT INTO M_MSG VALUES
 (15, '該当するデータがありません。'),
 (17, '入力エラーがあります。確認してください。'),
 (20, 'ファイルが開けません。'),
 (21, 'ファイルの保存を取り消しました。'),
 (22, 'ファイルの種類が正しくありません。'),
 (24, '印刷中です。'),
 (25, '印刷が終了しました。'),
 (26, 'CSV書込中です。'),
 (27, 'ＣＳＶファイルを書込みました。'),
 (28, 'ＰＤＦ出力を開始します。'),
 (29, 'ＰＤＦファイルを出力します。'),
 (90, '画面定義ファイルが読めません。');
