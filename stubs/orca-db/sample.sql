-- Sample rows for trying the program by hand: this month, given every day, for two patients.
INSERT INTO tbl_ptnum (ptid, ptnum) VALUES (1, '00001'), (2, '00002');

INSERT INTO tbl_tensu (srycd, yukostymd, yukoedymd, name, kananame, taniname, ten, yakkakjncd) VALUES
    ('111000110', '20240601', '99999999', '初診料', 'ショシンリョウ', '', 291, ''),
    ('620000001', '20240601', '99999999', 'サンプル錠１０ｍｇ', 'サンプルジョウ１０ＭＧ', '錠', 10.1, '1149001F1001'),
    ('620000002', '20240601', '99999999', 'サンプル散１％', 'サンプルサン１％', 'ｇ', 7.5, '1149002B1002'),
    ('640000003', '20240601', '99999999', 'サンプル注射液', 'サンプルチュウシャエキ', '管', 120, '1149403A1003');

INSERT INTO tbl_sryacct_main (ptid, sryym, nyugaikbn, sryka, zainum, srykbn,
    day_1, day_2, day_3, day_4, day_5, day_6, day_7, day_8, day_9, day_10, day_11, day_12, day_13, day_14, day_15, day_16,
    day_17, day_18, day_19, day_20, day_21, day_22, day_23, day_24, day_25, day_26, day_27, day_28, day_29, day_30, day_31)
SELECT ptid, to_char(current_date, 'YYYYMM'), nyugaikbn, '01', zainum, srykbn,
    1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1
FROM (VALUES (1, '2', 1, '11'), (1, '2', 2, '21'), (2, '2', 1, '21'), (2, '1', 2, '33')) AS m (ptid, nyugaikbn, zainum, srykbn);

INSERT INTO tbl_sryact (ptid, sryym, nyugaikbn, sryka, zainum, rennum, srykbn, srysyukbn,
    srycd1, srysuryo1, srykaisu1, srycd2, srysuryo2, srykaisu2)
SELECT ptid, to_char(current_date, 'YYYYMM'), nyugaikbn, '01', zainum, 1, srykbn, srysyukbn, cd1, su1, 1, cd2, su2, 1
FROM (VALUES
    (1, '2', 1, '11', '110', '111000110', 1, NULL, NULL),
    (1, '2', 2, '21', '210', '620000001', 3, '620000002', 1.5),
    (2, '2', 1, '21', '210', '620000001', 2, NULL, NULL),
    (2, '1', 2, '33', '330', '640000003', 1, NULL, NULL)
) AS a (ptid, nyugaikbn, zainum, srykbn, srysyukbn, cd1, su1, cd2, su2);
