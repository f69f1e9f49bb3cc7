-- Stand-in for ORCA's database: the four tables that Create_SQL reads, with the columns it names.
DROP TABLE IF EXISTS tbl_sryact, tbl_sryacct_main, tbl_tensu, tbl_ptnum;

-- 患者番号
CREATE TABLE tbl_ptnum (
    ptid numeric NOT NULL PRIMARY KEY,
    ptnum character varying(20) NOT NULL
);

-- 点数マスタ
CREATE TABLE tbl_tensu (
    srycd character(9) NOT NULL,
    yukostymd character(8) NOT NULL,
    yukoedymd character(8) NOT NULL,
    name character varying(200),
    kananame character varying(100),
    taniname character varying(24),
    ten numeric,
    yakkakjncd character(12),
    PRIMARY KEY (srycd, yukostymd)
);

-- 診療会計: day_1 to day_31 are the counts given on each day of the month
CREATE TABLE tbl_sryacct_main (
    ptid numeric NOT NULL,
    sryym character(6) NOT NULL,
    nyugaikbn character(1) NOT NULL,
    sryka character(2) NOT NULL,
    zainum numeric NOT NULL,
    srykbn character(2),
    day_1 numeric NOT NULL DEFAULT 0,
    day_2 numeric NOT NULL DEFAULT 0,
    day_3 numeric NOT NULL DEFAULT 0,
    day_4 numeric NOT NULL DEFAULT 0,
    day_5 numeric NOT NULL DEFAULT 0,
    day_6 numeric NOT NULL DEFAULT 0,
    day_7 numeric NOT NULL DEFAULT 0,
    day_8 numeric NOT NULL DEFAULT 0,
    day_9 numeric NOT NULL DEFAULT 0,
    day_10 numeric NOT NULL DEFAULT 0,
    day_11 numeric NOT NULL DEFAULT 0,
    day_12 numeric NOT NULL DEFAULT 0,
    day_13 numeric NOT NULL DEFAULT 0,
    day_14 numeric NOT NULL DEFAULT 0,
    day_15 numeric NOT NULL DEFAULT 0,
    day_16 numeric NOT NULL DEFAULT 0,
    day_17 numeric NOT NULL DEFAULT 0,
    day_18 numeric NOT NULL DEFAULT 0,
    day_19 numeric NOT NULL DEFAULT 0,
    day_20 numeric NOT NULL DEFAULT 0,
    day_21 numeric NOT NULL DEFAULT 0,
    day_22 numeric NOT NULL DEFAULT 0,
    day_23 numeric NOT NULL DEFAULT 0,
    day_24 numeric NOT NULL DEFAULT 0,
    day_25 numeric NOT NULL DEFAULT 0,
    day_26 numeric NOT NULL DEFAULT 0,
    day_27 numeric NOT NULL DEFAULT 0,
    day_28 numeric NOT NULL DEFAULT 0,
    day_29 numeric NOT NULL DEFAULT 0,
    day_30 numeric NOT NULL DEFAULT 0,
    day_31 numeric NOT NULL DEFAULT 0,
    PRIMARY KEY (ptid, sryym, nyugaikbn, sryka, zainum)
);

-- 診療行為: up to five codes with their quantities per line
CREATE TABLE tbl_sryact (
    ptid numeric NOT NULL,
    sryym character(6) NOT NULL,
    nyugaikbn character(1) NOT NULL,
    sryka character(2) NOT NULL,
    zainum numeric NOT NULL,
    rennum numeric NOT NULL,
    srykbn character(2),
    srysyukbn character(3),
    srycd1 character(9),
    srysuryo1 numeric,
    srykaisu1 numeric,
    srycd2 character(9),
    srysuryo2 numeric,
    srykaisu2 numeric,
    srycd3 character(9),
    srysuryo3 numeric,
    srykaisu3 numeric,
    srycd4 character(9),
    srysuryo4 numeric,
    srykaisu4 numeric,
    srycd5 character(9),
    srysuryo5 numeric,
    srykaisu5 numeric,
    PRIMARY KEY (ptid, sryym, nyugaikbn, sryka, zainum, rennum)
);
