-- Service functions of the main program (menu Сервис and the lists' shared tools): the system calendar
-- of working and non-working days (FrmSystemCalendar; FrmMain's "Расчёт дат" reads it too), the links to document
-- images (FrmFiles, FrmFilesD, VK.Read_GraficFilesNameDoc) and the stream printing lists (FrmStreamPrint,
-- FrmStreamPrintSPR_CONFIRM). Written from their callers in 005_VELVATIX/src. The global searches U_DOGOVOR_FIND,
-- U_PS_FIND, U_SPR_CONFIRM_FIND and the PS list U_PS_LIST_PRINT stand in the contracts, PS and PD files. PS, SPR_CONFIRM
-- (lines of a certificate: SPR_ID, KOR, D_PRED, D_PRED_BANK), SPR_VAL_OPR and SPR_RUB come from 53_ps.sql,
-- 56_pd.sql and 55_certificates.sql. Re-runnable: load it again at any time.
-- Write procedures answer one row with RC as the forms test it (0 done, 10 failed, further codes per procedure).

-- One row a day whose status was set by hand: STATUS 'W' working, 'H' non-working. A day without a row is
-- non-working on Saturday and Sunday, working otherwise (FrmSystemCalendar.SetDateInfo).
CREATE TABLE IF NOT EXISTS CALENDAR (
  DATE_HW  DATETIME     NOT NULL PRIMARY KEY,
  STATUS   VARCHAR(1)   NOT NULL,
  PRIM     VARCHAR(250) NULL,
  USER_ID  VARCHAR(30)  NULL,
  D_CORR   DATETIME     NULL
);

-- A link to an image file of one document of a participant. TYPE_DOC names the level and the key used:
-- 'PS' PS_ID, 'OPLATA' OPL_ID, 'SPR_CONFIRM' PD_ID, 'SPR_VAL_OPR' VO_ID, 'SPR_RUB' SPR_ID + NPP,
-- 'DOGOVOR' SPR_ID + NPP (the contract's DOG_ID + DOG_NPP, FrmFiles.Load_Grid).
CREATE TABLE IF NOT EXISTS GRAFIC_FILES (
  FILES_ID    INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
  RESIDENT_ID INT           NOT NULL,
  TYPE_DOC    VARCHAR(20)   NOT NULL,
  PS_ID       INT           NULL,
  OPL_ID      INT           NULL,
  SPR_ID      INT           NULL,
  NPP         INT           NULL,
  PD_ID       INT           NULL,
  VO_ID       INT           NULL,
  PATH        VARCHAR(500)  NOT NULL,
  NAME_DOC    VARCHAR(250)  NULL,
  D_DOC       DATETIME      NULL,
  PRIM        VARCHAR(500)  NULL,
  D_CORR      DATETIME      NULL
);

DELIMITER $$

-- ------------------------------------------------------------------ system calendar
DROP PROCEDURE IF EXISTS U_CALENDAR_SELECT$$
CREATE PROCEDURE U_CALENDAR_SELECT()
BEGIN
  SELECT DATE_HW, STATUS, PRIM FROM CALENDAR ORDER BY DATE_HW;
END$$

-- RC 0 the day's status is set; 10 it could not be: no date, a status other than 'W'/'H', the day has that
-- status already (set twice), or the write failed.
DROP PROCEDURE IF EXISTS U_CALENDAR_UPDATE$$
CREATE PROCEDURE U_CALENDAR_UPDATE(IN p_DATE_HW DATETIME, IN p_STATUS VARCHAR(1), IN p_RC INT)
main: BEGIN
  DECLARE v_day DATETIME;
  DECLARE v_status VARCHAR(1) DEFAULT NULL;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  SET v_day = DATE(p_DATE_HW);
  IF v_day IS NULL OR IFNULL(p_STATUS, '') NOT IN ('W', 'H') THEN SELECT 10 AS RC; LEAVE main; END IF;
  SELECT STATUS INTO v_status FROM CALENDAR WHERE DATE_HW = v_day;
  IF IFNULL(v_status, IF(WEEKDAY(v_day) >= 5, 'H', 'W')) = p_STATUS THEN SELECT 10 AS RC; LEAVE main; END IF;
  INSERT INTO CALENDAR (DATE_HW, STATUS, USER_ID, D_CORR) VALUES (v_day, p_STATUS, CURRENT_USER(), NOW())
    ON DUPLICATE KEY UPDATE STATUS = p_STATUS, USER_ID = CURRENT_USER(), D_CORR = NOW();
  SELECT 0 AS RC;
END$$

-- ------------------------------------------------------------------ document images
-- The links of one document (the key of its TYPE_DOC; FrmFiles grid "U_FILES", exactly the columns of its table
-- style). FILE_NOT_FOUND is filled in by FrmFiles.CheckExistsFiles ('*' for a path that is not there).
DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_SELECT$$
CREATE PROCEDURE U_GRAFIC_FILES_SELECT(IN p_TYPE_DOC VARCHAR(20), IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_OPL_ID INT,
  IN p_SPR_ID INT, IN p_NPP INT, IN p_PD_ID INT, IN p_VO_ID INT)
BEGIN
  SELECT f.TYPE_DOC, f.RESIDENT_ID, f.FILES_ID, f.PS_ID, f.OPL_ID, f.SPR_ID, f.NPP, f.PATH, f.NAME_DOC, f.D_DOC,
         CASE f.TYPE_DOC WHEN 'PS' THEN 'Паспорт сделки' WHEN 'OPLATA' THEN 'Платёж'
                         WHEN 'SPR_CONFIRM' THEN 'Подтверждающий документ' WHEN 'SPR_VAL_OPR' THEN 'Справка о валютных операциях'
                         WHEN 'SPR_RUB' THEN 'Справка о поступлении валюты РФ' WHEN 'DOGOVOR' THEN 'Договор' END AS DOP_INFO,
         f.PRIM, CAST('' AS CHAR(1)) AS FILE_NOT_FOUND
    FROM GRAFIC_FILES f
   WHERE f.RESIDENT_ID = p_RESIDENT_ID AND f.TYPE_DOC = p_TYPE_DOC
     AND CASE p_TYPE_DOC WHEN 'PS' THEN f.PS_ID = p_PS_ID
                         WHEN 'OPLATA' THEN f.OPL_ID = p_OPL_ID
                         WHEN 'SPR_CONFIRM' THEN f.PD_ID = p_PD_ID
                         WHEN 'SPR_VAL_OPR' THEN f.VO_ID = p_VO_ID
                         ELSE f.SPR_ID = p_SPR_ID AND f.NPP = p_NPP END
   ORDER BY f.D_DOC, f.FILES_ID;
END$$

DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_SELECT_BY_ID$$
CREATE PROCEDURE U_GRAFIC_FILES_SELECT_BY_ID(IN p_RESIDENT_ID INT, IN p_FILES_ID INT)
BEGIN
  SELECT FILES_ID, RESIDENT_ID, PATH, TYPE_DOC, PS_ID, OPL_ID, SPR_ID, NPP, PD_ID, VO_ID, NAME_DOC, D_DOC, PRIM
    FROM GRAFIC_FILES WHERE RESIDENT_ID = p_RESIDENT_ID AND FILES_ID = p_FILES_ID;
END$$

-- The names of documents used so far, offered by the link card's name combo.
DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_NAME_DOC_SELECT$$
CREATE PROCEDURE U_GRAFIC_FILES_NAME_DOC_SELECT()
BEGIN
  SELECT DISTINCT TRIM(NAME_DOC) AS NAME_DOC FROM GRAFIC_FILES WHERE TRIM(IFNULL(NAME_DOC, '')) <> '' ORDER BY 1;
END$$

-- RC 0 (FILES_ID the new link), 10 the insert failed or the level is unknown.
DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_INSERT$$
CREATE PROCEDURE U_GRAFIC_FILES_INSERT(IN p_TYPE_DOC VARCHAR(20), IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_OPL_ID INT,
  IN p_SPR_ID INT, IN p_NPP INT, IN p_PD_ID INT, IN p_VO_ID INT, IN p_PATH VARCHAR(500), IN p_NAME_DOC VARCHAR(250),
  IN p_D_DOC DATETIME, IN p_PRIM VARCHAR(500), IN p_FILES_ID INT, IN p_RC INT)
main: BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC, NULL AS FILES_ID;
  IF IFNULL(p_TYPE_DOC, '') NOT IN ('PS', 'OPLATA', 'SPR_CONFIRM', 'SPR_VAL_OPR', 'SPR_RUB', 'DOGOVOR') THEN
    SELECT 10 AS RC, NULL AS FILES_ID;
    LEAVE main;
  END IF;
  INSERT INTO GRAFIC_FILES (RESIDENT_ID, TYPE_DOC, PS_ID, OPL_ID, SPR_ID, NPP, PD_ID, VO_ID, PATH, NAME_DOC, D_DOC, PRIM, D_CORR)
  VALUES (p_RESIDENT_ID, p_TYPE_DOC, p_PS_ID, p_OPL_ID, p_SPR_ID, p_NPP, p_PD_ID, p_VO_ID, p_PATH, p_NAME_DOC, p_D_DOC,
          p_PRIM, NOW());
  SELECT 0 AS RC, LAST_INSERT_ID() AS FILES_ID;
END$$

-- RC 0 changed, 15 the link is not there (deleted meanwhile), 10 the update failed.
DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_UPDATE$$
CREATE PROCEDURE U_GRAFIC_FILES_UPDATE(IN p_RESIDENT_ID INT, IN p_FILES_ID INT, IN p_PATH VARCHAR(500),
  IN p_NAME_DOC VARCHAR(250), IN p_D_DOC DATETIME, IN p_PRIM VARCHAR(500), IN p_RC INT)
main: BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF NOT EXISTS (SELECT 1 FROM GRAFIC_FILES WHERE RESIDENT_ID = p_RESIDENT_ID AND FILES_ID = p_FILES_ID) THEN
    SELECT 15 AS RC;
    LEAVE main;
  END IF;
  UPDATE GRAFIC_FILES SET PATH = p_PATH, NAME_DOC = p_NAME_DOC, D_DOC = p_D_DOC, PRIM = p_PRIM, D_CORR = NOW()
   WHERE RESIDENT_ID = p_RESIDENT_ID AND FILES_ID = p_FILES_ID;
  SELECT 0 AS RC;
END$$

-- RC 0 deleted, 10 the delete failed.
DROP PROCEDURE IF EXISTS U_GRAFIC_FILES_DELETE$$
CREATE PROCEDURE U_GRAFIC_FILES_DELETE(IN p_RESIDENT_ID INT, IN p_FILES_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  DELETE FROM GRAFIC_FILES WHERE RESIDENT_ID = p_RESIDENT_ID AND FILES_ID = p_FILES_ID;
  SELECT 0 AS RC;
END$$

-- ------------------------------------------------------------------ stream printing
-- The certificates of one PS (FrmStreamPrint): SORT_ORDER 1 supporting documents (СПД, SPR_CONFIRM), 2 currency
-- operations (СВО, SPR_VAL_OPR), 3 currency of the RF (СПВРФ, SPR_RUB); KOR_SPR '*' when a line is a correction.
DROP PROCEDURE IF EXISTS U_SPR_STREAM_PRINT$$
CREATE PROCEDURE U_SPR_STREAM_PRINT(IN p_RESIDENT_ID INT, IN p_PS_ID INT)
BEGIN
  SELECT 1 AS SORT_ORDER, SPR_ID, MAX(D_PRED) AS D_PRED, MAX(IF(KOR = '*', '*', NULL)) AS KOR_SPR
    FROM SPR_CONFIRM WHERE RESIDENT_ID = p_RESIDENT_ID AND PS_ID = p_PS_ID AND SPR_ID IS NOT NULL GROUP BY SPR_ID
  UNION ALL
  SELECT 2, SPR_ID, MAX(D_PRED), MAX(IF(KOR = '*', '*', NULL))
    FROM SPR_VAL_OPR WHERE RESIDENT_ID = p_RESIDENT_ID AND PS_ID = p_PS_ID GROUP BY SPR_ID
  UNION ALL
  SELECT 3, SPR_ID, MAX(D_PRED), NULL
    FROM SPR_RUB WHERE RESIDENT_ID = p_RESIDENT_ID AND PS_ID = p_PS_ID GROUP BY SPR_ID
  ORDER BY 1, 3, 2;
END$$

-- The documents that the stream printing of certificates of supporting documents prints (FrmStreamPrintSPR_CONFIRM
-- counts them; the reports SPR_CONFIRM_STREAM* read the same rows): the lines of certificates of a participant at a
-- bank, of one PS (0 all), identified by 258-П (PRIZ_138 '0') or 138-И ('1'), dated within the ranges given (NULL
-- open); p_FLAG_PROJECT 1 only the certificates not yet presented to the bank (no D_PRED_BANK).
DROP PROCEDURE IF EXISTS U_CRP_SPR_CONFIRM_STREAM$$
CREATE PROCEDURE U_CRP_SPR_CONFIRM_STREAM(IN p_RESIDENT_ID INT, IN p_BANK_ID INT, IN p_PS_ID INT, IN p_FLAG_PROJECT INT,
  IN p_PRIZ_138 VARCHAR(1), IN p_D_PRED_C DATETIME, IN p_D_PRED_PO DATETIME, IN p_D_DOC_C DATETIME, IN p_D_DOC_PO DATETIME)
BEGIN
  SELECT c.RESIDENT_ID, c.BANK_ID, c.PS_ID, s.N_PS, c.SPR_ID, c.NPP, c.PD_ID, c.D_PRED, c.D_PRED_BANK, c.KODD, c.D_DOC,
         c.N_GTD, c.VALP, c.SUMP, c.VALK, c.SUMK, c.KOR, c.PRIZ_138
    FROM SPR_CONFIRM c LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.SPR_ID IS NOT NULL
     AND (IFNULL(p_BANK_ID, 0) = 0 OR c.BANK_ID = p_BANK_ID)
     AND (IFNULL(p_PS_ID, 0) = 0 OR c.PS_ID = p_PS_ID)
     AND (p_PRIZ_138 IS NULL OR c.PRIZ_138 = p_PRIZ_138)
     AND (IFNULL(p_FLAG_PROJECT, 0) = 0 OR c.D_PRED_BANK IS NULL)
     AND (p_D_PRED_C IS NULL OR c.D_PRED >= p_D_PRED_C) AND (p_D_PRED_PO IS NULL OR c.D_PRED <= p_D_PRED_PO)
     AND (p_D_DOC_C IS NULL OR c.D_DOC >= p_D_DOC_C) AND (p_D_DOC_PO IS NULL OR c.D_DOC <= p_D_DOC_PO)
   ORDER BY c.PS_ID, c.SPR_ID, c.NPP;
END$$

DELIMITER ;
