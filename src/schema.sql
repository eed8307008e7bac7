-- Tables of the master and contract-price classes, the document-number sequence and the message texts.
CREATE TABLE tenpo (kaisya int, cd int, name varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE tanto (kaisya int, cd bigint, name varchar(40) NOT NULL, password int NOT NULL DEFAULT 0, level int NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, cd));
CREATE TABLE kmf (kaisya int, cd bigint, name varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE syohn (kaisya int, tenpo int, cd bigint, nm varchar(60) NOT NULL, ukin numeric(9) NOT NULL DEFAULT 0, ukins numeric(9) NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, tenpo, cd));
CREATE TABLE tanka (kaisya int, tenpo int, kyaku bigint, jan bigint, sdate int, stdate1 int, eddate1 int, btanka1 numeric(9), ctanka1 numeric(9),
    stdate2 int, eddate2 int, btanka2 numeric(9), ctanka2 numeric(9), setdate int, hendate int, kosdate int, kostime int, tnmtno int, pgmid varchar(10),
    PRIMARY KEY (kaisya, tenpo, kyaku, jan));
CREATE TABLE msg (no int PRIMARY KEY, msg varchar(80) NOT NULL);
CREATE SEQUENCE print_seq_999 MAXVALUE 99999999 CYCLE;
INSERT INTO msg VALUES (20, '出力できませんでした'), (21, 'キャンセルしました'), (22, 'ＰＤＦファイル名が正しくありません'),
    (23, 'ＣＳＶファイル名が正しくありません'), (24, '印字中です'), (25, '印字しました'), (26, 'ＣＳＶ書出し中です'),
    (27, 'ＣＳＶを書出しました'), (28, 'ＰＤＦ書出し中です'), (29, 'ＰＤＦを書出します');
