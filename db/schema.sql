-- Schema of the booking database (PostgreSQL stands in for the original database server).
-- Every table is scoped by company (kaisya).
CREATE TABLE m_tenpo  (kaisya int NOT NULL, cd int NOT NULL, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_tanto  (kaisya int NOT NULL, cd bigint NOT NULL, nm varchar(40) NOT NULL,
                       password int NOT NULL DEFAULT 0, level int NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_sname  (kaisya int NOT NULL, main int NOT NULL, sub int NOT NULL, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, main, sub));
CREATE TABLE m_ryokou (kaisya int NOT NULL, cd bigint NOT NULL, nm varchar(40) NOT NULL, tanto varchar(40) NOT NULL DEFAULT '',
                       kencd int NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_tehai  (kaisya int NOT NULL, cd bigint NOT NULL, nm varchar(40) NOT NULL, tanto varchar(40) NOT NULL DEFAULT '', PRIMARY KEY (kaisya, cd));
CREATE TABLE m_annai  (kaisya int NOT NULL, cd int NOT NULL, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_tenjyo (kaisya int NOT NULL, cd bigint NOT NULL, nm varchar(40) NOT NULL, tel varchar(20) NOT NULL DEFAULT '', PRIMARY KEY (kaisya, cd));
CREATE TABLE m_ryouri (kaisya int NOT NULL, tenpo int NOT NULL, cd int NOT NULL, nm varchar(40) NOT NULL,
                       syo_kin int NOT NULL DEFAULT 0, nai_kin int NOT NULL DEFAULT 0, PRIMARY KEY (kaisya, tenpo, cd));
CREATE TABLE m_hotel  (kaisya int NOT NULL, cd int NOT NULL, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_bus    (kaisya int NOT NULL, cd int NOT NULL, nm varchar(40) NOT NULL, PRIMARY KEY (kaisya, cd));
CREATE TABLE m_message (no int PRIMARY KEY, msg varchar(100) NOT NULL);
CREATE TABLE t_yoyaku_seq (kaisya int PRIMARY KEY, seq int NOT NULL DEFAULT 0);

CREATE TABLE t_yoyaku_main (
  kaisya int NOT NULL, seq bigint NOT NULL, subno int NOT NULL, tenpo int NOT NULL, tnmtno int NOT NULL, pgmid varchar(10) NOT NULL,
  kubn int, kakutei int, r_date int, rs_time int, bango int, kyaku int, ryokou bigint, ken int, r_tanto varchar(40),
  tehai bigint, t_tanto varchar(40), annai int, ser_code bigint, sers_date int, sere_date int,
  danname1 varchar(80), danname2 varchar(80), danname3 varchar(80), teki1_cd int, teki1_nm varchar(80),
  type_cd int, pat_cd int, syoku_cd int, zen_hotel int, tou_hotel int, teki2_nm1 varchar(80), teki2_nm2 varchar(80),
  kaikei_cd int, status int, kaikei int,
  PRIMARY KEY (kaisya, seq));

CREATE TABLE t_yoyaku_sub (
  kaisya int NOT NULL, seq bigint NOT NULL, subno int NOT NULL, tenpo int NOT NULL,
  r_date int, rs_time int, re_time int, bikou varchar(80),
  kya1_nin int, kya1_syo_cd int, kya1_syo_nin int, kya1_syo_kin int, kya1_mai_kin int,
  kya2_nin int, kya2_syo_cd int, kya2_syo_nin int, kya2_syo_kin int, kya2_mai_kin int,
  kya3_nin int, kya3_syo_cd int, kya3_syo_nin int, kya3_syo_kin int, kya3_mai_kin int,
  ten_nin int, ten_syo_cd int, ten_syo_nin int, ten_syo_kin int, ten_mai_kin int,
  jyo_nin int, jyo_syo_cd int, jyo_syo_nin int, jyo_syo_kin int, jyo_mai_kin int,
  ta_nin int, ta_syo_cd int, ta_syo_nin int, ta_syo_kin int, ta_mai_kin int,
  memo1 varchar(80), memo2 varchar(80), memo3 varchar(80), bus_cd int, bus_dai int, ten_cd bigint,
  renraku varchar(40), ren_tel varchar(20), tanto int, syudan int, henkou_d int, henkou_t int,
  PRIMARY KEY (kaisya, seq, subno));
