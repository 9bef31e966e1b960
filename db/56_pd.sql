-- Supporting documents (подтверждающие документы, ПД) and their certificates (Справки о ПД, СПД) of the main
-- program: the PD list FrmPD with its filters, FrmFiltrPD and FrmPD_Q (include into a certificate), the certificate
-- list FrmSPR_CONFIRM with frmfiltrspr_confirm, the cards FrmSPR_CONFIRMD / FrmSPR_CONFIRMD_138I / FrmPDD with their
-- checks, FrmSPR_CONFIRM_Q2 (delete, exclude), the print path Print_SPR_CONFIRM, the reports FrmSPR_CONFIRM_DOUBLE(_GTD)
-- and the global search FrmFindConfirm. Written from the callers in 005_VELVATIX/src. PS (53_ps.sql), DOGOVOR
-- (50_velvatix_contracts.sql), BANKS, UPOLNOMB, UPOLNOMR (51_requisites.sql), VALW, CONFIRM_DOC_NAMES (30_nsi.sql) are
-- read as their files create them; SPR_UPOLNOMR_ID / SPR_UPOLNOMB_ID are 55_certificates.sql's, U_CHECK_D_END /
-- D_CLOSE / D_PS 54_payments.sql's. The distribution table OPLATA_SPR_CONFIRM (57_raspred.sql: OPL_ID, PD_ID, SUMK) is
-- read by name and counts 0 while it is not there. Re-runnable: load it again at any time.
-- One row is one document (PD_ID). A certificate is the set of documents with one SPR_ID within one PS of a
-- participant; a document outside any certificate has SPR_ID NULL. What belongs to the certificate (dates of
-- presentation, bank, signers, readiness for the bank, unload) is kept on each line and written to all its lines.
-- A document's line number NPP is unique within its certificate, and within its PS among documents outside any
-- certificate, so that the cards find a document by PS_ID + SPR_ID (0: outside) + NPP.
-- PRIZ_138 '0' identified by 258-П, '1' by 138-И; KOR '*' correcting record; FLAG_READY_TO_BANK '*' or NULL;
-- DIRECTION the detail of KODD 01/02/04/14 ('1'/'2'); TYPE the detail of a mixed contract ('1'..'4').
-- The term of presentation to the bank (DATE_CHECK) is the 15th day of the month after the document's month.
-- Write procedures answer one row with RC as the forms test it (0 done, 10 the write failed, further codes below).

CREATE TABLE IF NOT EXISTS SPR_CONFIRM (
  PD_ID              INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
  RESIDENT_ID        INT           NOT NULL,
  PS_ID              INT           NULL,
  SPR_ID             INT           NULL,
  NPP                INT           NULL,
  DOG_ID             INT           NULL,
  DOG_NPP            INT           NULL,
  PRIZ_138           VARCHAR(1)    NOT NULL DEFAULT '0',
  BANK_ID            INT           NULL,
  KODD               VARCHAR(5)    NULL,
  DIRECTION          VARCHAR(1)    NULL,
  D_DOC              DATETIME      NULL,
  N_GTD              VARCHAR(50)   NULL,
  VALP               VARCHAR(3)    NULL,
  SUMP               DECIMAL(18,2) NULL,
  VALK               VARCHAR(3)    NULL,
  SUMK               DECIMAL(18,2) NULL,
  KKURS              DECIMAL(18,8) NULL,
  KOR                VARCHAR(1)    NULL,
  `TYPE`             VARCHAR(1)    NULL,
  PRIZ_POST          VARCHAR(1)    NULL,
  D_OZHID            DATETIME      NULL,
  KODS               VARCHAR(3)    NULL,
  PRIM               VARCHAR(500)  NULL,
  PRIM_VBK           VARCHAR(500)  NULL,
  PR_NOT_CALC        VARCHAR(1)    NULL,
  KONTR_SROK         VARCHAR(4)    NULL,
  OT_NAME_TOV        VARCHAR(250)  NULL,
  OT_KOD_TNVED       VARCHAR(20)   NULL,
  OT_ED_IZM          VARCHAR(20)   NULL,
  OT_VES             DECIMAL(18,3) NULL,
  OT_UCH_NUMBER      VARCHAR(50)   NULL,
  OT_OS_OTM          VARCHAR(250)  NULL,
  OT_PRIM            VARCHAR(250)  NULL,
  D_PRED             DATETIME      NULL,
  D_PRED_BANK        DATETIME      NULL,
  D_ACCEPT           DATETIME      NULL,
  D_IZM_FOR_KOR      DATETIME      NULL,
  FLAG_READY_TO_BANK VARCHAR(1)    NULL,
  UPOLNOMB_ID        INT           NULL,
  UPOLNOMR_ID1       INT           NULL,
  UPOLNOMR_ID2       INT           NULL,
  D_LOAD             DATETIME      NULL,
  SRC_LOAD           VARCHAR(50)   NULL,
  SPR_ID_BANK        INT           NULL,
  NPP_BANK           INT           NULL,
  NPP_VBK            INT           NULL,
  GID                VARCHAR(50)   NULL,
  D_UNLOAD           DATETIME      NULL,
  FILE_UNLOAD        VARCHAR(250)  NULL,
  USER_ID            VARCHAR(50)   NULL,
  KEY SPR_CONFIRM_SPR (RESIDENT_ID, PS_ID, SPR_ID, NPP)
);

DELIMITER $$

-- ------------------------------------------------------------------ helpers
-- Fills the temporary table PD_RASP with each document's sum distributed onto payments.
DROP PROCEDURE IF EXISTS SPR_CONFIRM_RASP_SUMS$$
CREATE PROCEDURE SPR_CONFIRM_RASP_SUMS(IN p_RESIDENT_ID INT)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
  CREATE TEMPORARY TABLE PD_RASP (PD_ID INT NOT NULL PRIMARY KEY, SUMK_RASP DECIMAL(18,2) NOT NULL DEFAULT 0);
  IF EXISTS (SELECT 1 FROM information_schema.TABLES t WHERE t.TABLE_SCHEMA = DATABASE() AND t.TABLE_NAME = 'OPLATA_SPR_CONFIRM') THEN
    SET @pd_rasp_r = p_RESIDENT_ID;
    PREPARE pd_rasp_st FROM
      'INSERT INTO PD_RASP (PD_ID, SUMK_RASP) SELECT r.PD_ID, SUM(r.SUMK) FROM OPLATA_SPR_CONFIRM r
        WHERE r.RESIDENT_ID = ? GROUP BY r.PD_ID';
    EXECUTE pd_rasp_st USING @pd_rasp_r;
    DEALLOCATE PREPARE pd_rasp_st;
  END IF;
END$$

-- The checks INSERT and UPDATE make, in the order the card reports them: 40/41 document/contract currency not in
-- VALW, 60 document kind not in CONFIRM_DOC_NAMES, 65 the kind not in force on the certificate's date.
DROP PROCEDURE IF EXISTS SPR_CONFIRM_CHECK$$
CREATE PROCEDURE SPR_CONFIRM_CHECK(IN p_VALP VARCHAR(3), IN p_VALK VARCHAR(3), IN p_KODD VARCHAR(5),
  IN p_D_PRED DATETIME, OUT p_RC INT)
BEGIN
  SET p_RC = 0;
  IF NOT EXISTS (SELECT 1 FROM VALW w WHERE w.KOD = p_VALP) THEN SET p_RC = 40;
  ELSEIF p_VALK IS NOT NULL AND NOT EXISTS (SELECT 1 FROM VALW w WHERE w.KOD = p_VALK) THEN SET p_RC = 41;
  ELSEIF NOT EXISTS (SELECT 1 FROM CONFIRM_DOC_NAMES c WHERE c.KOD = p_KODD) THEN SET p_RC = 60;
  ELSEIF NOT EXISTS (SELECT 1 FROM CONFIRM_DOC_NAMES c WHERE c.KOD = p_KODD
                        AND (c.D_BEGIN IS NULL OR c.D_BEGIN <= IFNULL(p_D_PRED, CURDATE())) AND (c.D_END IS NULL OR c.D_END >= IFNULL(p_D_PRED, CURDATE()))) THEN
    SET p_RC = 65;
  END IF;
END$$

-- ------------------------------------------------------------------ lists
-- The certificates of one PS (one row a certificate: the certificate combo of FrmSPR_CONFIRM and FrmPD_Q, and what
-- the card copies from it into a new document).
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT(IN p_RESIDENT_ID INT, IN p_PS_ID INT)
BEGIN
  SELECT c.SPR_ID, c.D_PRED, c.D_PRED_BANK, c.D_ACCEPT,
         IF(EXISTS (SELECT 1 FROM SPR_CONFIRM x WHERE x.RESIDENT_ID = c.RESIDENT_ID AND x.PS_ID = c.PS_ID
                       AND x.SPR_ID = c.SPR_ID AND x.KOR = '*'), '*', NULL) AS KOR_SPR,
         c.PRIZ_138, c.BANK_ID, b.NAMEB AS NAME_BANK, c.FLAG_READY_TO_BANK, c.UPOLNOMB_ID, c.UPOLNOMR_ID1,
         c.UPOLNOMR_ID2, c.D_UNLOAD, c.PS_ID
    FROM SPR_CONFIRM c LEFT JOIN BANKS b ON b.BANK_ID = c.BANK_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID IS NOT NULL
     AND c.PD_ID = (SELECT x.PD_ID FROM SPR_CONFIRM x WHERE x.RESIDENT_ID = c.RESIDENT_ID AND x.PS_ID = c.PS_ID
                     AND x.SPR_ID = c.SPR_ID ORDER BY x.NPP, x.PD_ID LIMIT 1)
   ORDER BY c.SPR_ID;
END$$

-- The documents of a participant: PS_ID 0 of all its PS; SPR_ID -1 all documents, in certificates or not (FrmPD, the
-- contract cards), 0 those in the PS's certificates, else those of that certificate (FrmSPR_CONFIRM). The columns of
-- TSGrids' PD and SPR_CONFIRM grids and those the filters, the contract cards (DOG_ID: the document's contract, else
-- its PS's) and the print path (PRIZ_138) read: the SPR_CONFIRM grid's columns first, then the rest of the PD grid's,
-- then the others (Mono's DataGrid lays a table style out in the table's order, and the forms look a column up among
-- the first ones their style defines).
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_BY_ID$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_BY_ID(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT)
BEGIN
  CALL SPR_CONFIRM_RASP_SUMS(p_RESIDENT_ID);
  SELECT c.PD_ID, c.SPR_ID, c.D_PRED, c.NPP, c.KODD, c.D_DOC, c.N_GTD, c.VALP, c.SUMP, c.SUMK, c.KKURS, c.KOR, c.VALK,
         c.`TYPE`, c.PRIZ_POST, c.D_OZHID, c.KODS, c.PRIM_VBK, c.PRIM, c.DIRECTION, c.KONTR_SROK, c.OT_UCH_NUMBER,
         c.OT_NAME_TOV, c.OT_VES, c.OT_ED_IZM, c.OT_KOD_TNVED, c.OT_OS_OTM, c.OT_PRIM, c.D_PRED_BANK, c.D_ACCEPT,
         ub.FIO AS FIO_BANK, ub.DOL AS DOL_BANK, r1.FIO AS FIO_RES_1, r1.DOL AS DOL_RES_1,
         r2.FIO AS FIO_RES_2, r2.DOL AS DOL_RES_2, c.RESIDENT_ID, b.NAMEB, b.NAMEB_S, c.PS_ID,
         IFNULL(r.SUMK_RASP, 0) AS SUMK_RASP, k.DATE_CHECK,
         IF(c.D_PRED_BANK IS NULL AND CURDATE() <= k.DATE_CHECK, DATEDIFF(k.DATE_CHECK, CURDATE()), NULL) AS DAYS_BEFORE_DATE_CHECK,
         IF(IFNULL(c.D_PRED_BANK, CURDATE()) > k.DATE_CHECK, DATEDIFF(IFNULL(c.D_PRED_BANK, CURDATE()), k.DATE_CHECK), NULL) AS DAYS_AFTER_DATE_CHECK,
         c.D_LOAD, c.SRC_LOAD, c.SPR_ID_BANK, c.NPP_BANK, c.FLAG_READY_TO_BANK, c.D_UNLOAD, c.FILE_UNLOAD,
         c.PR_NOT_CALC, c.GID, c.NPP_VBK, d.VID_KONTR AS VID_KONTR_DOG, c.PRIZ_138, c.D_IZM_FOR_KOR,
         d.N_KONTR AS N_KONTR_DOG, d.D_KONTR AS D_KONTR_DOG, pd.NAMEP AS NAMEP_DOG, s.N_PS,
         COALESCE(c.DOG_ID, s.DOG_ID) AS DOG_ID, c.BANK_ID, b.REGNB, c.UPOLNOMB_ID, c.UPOLNOMR_ID1, c.UPOLNOMR_ID2
    FROM SPR_CONFIRM c
    JOIN (SELECT x.PD_ID, DATE_ADD(LAST_DAY(x.D_DOC), INTERVAL 15 DAY) AS DATE_CHECK FROM SPR_CONFIRM x
           WHERE x.RESIDENT_ID = p_RESIDENT_ID) k ON k.PD_ID = c.PD_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
    LEFT JOIN DOGOVOR d ON d.RESIDENT_ID = c.RESIDENT_ID
                       AND d.DOG_ID = COALESCE(c.DOG_ID, s.DOG_ID) AND d.DOG_NPP = COALESCE(c.DOG_NPP, s.DOG_NPP)
    LEFT JOIN IN_PART pd ON pd.PARTNER_ID = d.PARTNER_ID
    LEFT JOIN BANKS b ON b.BANK_ID = c.BANK_ID
    LEFT JOIN UPOLNOMB ub ON ub.BANK_ID = c.BANK_ID AND ub.UPOLNOMB_ID = c.UPOLNOMB_ID
    LEFT JOIN UPOLNOMR r1 ON r1.RESIDENT_ID = c.RESIDENT_ID AND r1.UPOLNOMR_ID = c.UPOLNOMR_ID1
    LEFT JOIN UPOLNOMR r2 ON r2.RESIDENT_ID = c.RESIDENT_ID AND r2.UPOLNOMR_ID = c.UPOLNOMR_ID2
    LEFT JOIN PD_RASP r ON r.PD_ID = c.PD_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID
     AND (IFNULL(p_PS_ID, 0) = 0 OR c.PS_ID = p_PS_ID)
     AND (IFNULL(p_SPR_ID, 0) = -1 OR (IFNULL(p_SPR_ID, 0) = 0 AND c.SPR_ID IS NOT NULL) OR c.SPR_ID = p_SPR_ID)
   ORDER BY s.N_PS, c.SPR_ID, c.NPP, c.D_DOC, c.PD_ID;
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
END$$

-- One document: by PD_ID (the distribution form, the PD list's helpers) or by its PS, certificate (0: outside any)
-- and line number (the cards' FillFields). SUMK_RASP is what is distributed onto payments, SUMK_OSTATOK the rest;
-- PS_DOG_ID / PS_DOG_NPP the contract of its PS.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_BY_NPP$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_BY_NPP(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT, IN p_NPP INT,
  IN p_PD_ID INT)
BEGIN
  CALL SPR_CONFIRM_RASP_SUMS(p_RESIDENT_ID);
  SELECT c.*, s.N_PS, s.DOG_ID AS PS_DOG_ID, s.DOG_NPP AS PS_DOG_NPP, b.NAMEB, b.REGNB,
         IFNULL(r.SUMK_RASP, 0) AS SUMK_RASP, c.SUMK - IFNULL(r.SUMK_RASP, 0) AS SUMK_OSTATOK
    FROM SPR_CONFIRM c
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
    LEFT JOIN BANKS b ON b.BANK_ID = c.BANK_ID
    LEFT JOIN PD_RASP r ON r.PD_ID = c.PD_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID
     AND ((IFNULL(p_PD_ID, 0) > 0 AND c.PD_ID = p_PD_ID)
       OR (IFNULL(p_PD_ID, 0) = 0 AND c.PS_ID = p_PS_ID AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0) AND c.NPP = p_NPP));
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
END$$

-- The next free certificate number within a PS, and the next line number of a certificate (0: outside any).
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_DEF_SPR_ID$$
CREATE PROCEDURE U_SPR_CONFIRM_DEF_SPR_ID(IN p_RESIDENT_ID INT, IN p_PS_ID INT)
BEGIN
  SELECT IFNULL(MAX(c.SPR_ID), 0) + 1 AS SPR_ID FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID;
END$$

DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_DEF_NPP$$
CREATE PROCEDURE U_SPR_CONFIRM_DEF_NPP(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT)
BEGIN
  SELECT IFNULL(MAX(c.NPP), 0) + 1 AS NPP FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0);
END$$

-- ------------------------------------------------------------------ cards
-- A new document in certificate SPR_ID of the PS (a new certificate when the number is new). PRIZ_138: as given,
-- else the PS's; the contract: the PS's. RC as SPR_CONFIRM_CHECK, 80/90 a signer of the participant/bank could not
-- be written, 130 the line number is taken in the certificate, 10 the write failed; PD_ID the new document.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_INSERT$$
CREATE PROCEDURE U_SPR_CONFIRM_INSERT(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT, IN p_BANK_ID INT,
  IN p_NPP INT, IN p_KODD VARCHAR(5), IN p_DIRECTION VARCHAR(1), IN p_D_PRED DATETIME, IN p_D_PRED_BANK DATETIME,
  IN p_D_DOC DATETIME, IN p_N_GTD VARCHAR(50), IN p_SUMP DECIMAL(18,2), IN p_VALP VARCHAR(3), IN p_VALK VARCHAR(3),
  IN p_SUMK DECIMAL(18,2), IN p_KOR VARCHAR(1), IN p_PRIM VARCHAR(500), IN p_FLAG_READY_TO_BANK VARCHAR(1),
  IN p_FIO_UPOLNOMR1 VARCHAR(100), IN p_DOL_UPOLNOMR1 VARCHAR(100), IN p_FIO_UPOLNOMR2 VARCHAR(100),
  IN p_DOL_UPOLNOMR2 VARCHAR(100), IN p_FIO_UPOLNOMB VARCHAR(100), IN p_DOL_UPOLNOMB VARCHAR(100),
  IN p_KKURS DECIMAL(18,8), IN p_USER_ID VARCHAR(50), IN p_TYPE VARCHAR(1), IN p_PRIZ_138 VARCHAR(1),
  IN p_PRIZ_POST VARCHAR(1), IN p_D_OZHID DATETIME, IN p_KODS VARCHAR(3), IN p_RC INT)
main: BEGIN
  DECLARE rc, ok1, ok2, okb, r1, r2, ub INT DEFAULT 0;
  DECLARE failed INT DEFAULT 0;
  DECLARE CONTINUE HANDLER FOR SQLEXCEPTION SET failed = 1;
  CALL SPR_CONFIRM_CHECK(p_VALP, p_VALK, p_KODD, p_D_PRED, rc);
  IF rc <> 0 THEN SELECT rc AS RC, 0 AS PD_ID; LEAVE main; END IF;
  IF EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID
                AND c.SPR_ID = p_SPR_ID AND c.NPP = p_NPP) THEN
    SELECT 130 AS RC, 0 AS PD_ID; LEAVE main;
  END IF;
  CALL SPR_UPOLNOMR_ID(p_RESIDENT_ID, p_FIO_UPOLNOMR1, p_DOL_UPOLNOMR1, r1, ok1);
  CALL SPR_UPOLNOMR_ID(p_RESIDENT_ID, p_FIO_UPOLNOMR2, p_DOL_UPOLNOMR2, r2, ok2);
  IF ok1 = 0 OR ok2 = 0 THEN SELECT 80 AS RC, 0 AS PD_ID; LEAVE main; END IF;
  CALL SPR_UPOLNOMB_ID(p_BANK_ID, p_FIO_UPOLNOMB, p_DOL_UPOLNOMB, ub, okb);
  IF okb = 0 THEN SELECT 90 AS RC, 0 AS PD_ID; LEAVE main; END IF;
  INSERT INTO SPR_CONFIRM (RESIDENT_ID, PS_ID, SPR_ID, NPP, DOG_ID, DOG_NPP, PRIZ_138, BANK_ID, KODD, DIRECTION, D_DOC,
         N_GTD, VALP, SUMP, VALK, SUMK, KKURS, KOR, `TYPE`, PRIZ_POST, D_OZHID, KODS, PRIM, D_PRED, D_PRED_BANK,
         FLAG_READY_TO_BANK, UPOLNOMB_ID, UPOLNOMR_ID1, UPOLNOMR_ID2, USER_ID)
  SELECT p_RESIDENT_ID, p_PS_ID, p_SPR_ID, p_NPP, s.DOG_ID, s.DOG_NPP, COALESCE(p_PRIZ_138, s.PRIZ_138, '0'), p_BANK_ID,
         p_KODD, p_DIRECTION, p_D_DOC, p_N_GTD, p_VALP, p_SUMP, p_VALK, p_SUMK, p_KKURS, p_KOR, p_TYPE, p_PRIZ_POST,
         p_D_OZHID, p_KODS, p_PRIM, p_D_PRED, p_D_PRED_BANK, p_FLAG_READY_TO_BANK, ub, r1, r2, p_USER_ID
    FROM (SELECT 1 AS one) o LEFT JOIN PS s ON s.RESIDENT_ID = p_RESIDENT_ID AND s.PS_ID = p_PS_ID;
  IF failed = 1 THEN
    SELECT 10 AS RC, 0 AS PD_ID;
  ELSE
    SELECT 0 AS RC, LAST_INSERT_ID() AS PD_ID;
  END IF;
END$$

-- A document corrected: the line NPP_ORIGINAL of certificate SPR_ID (0: outside any) of the PS. What belongs to the
-- certificate is written to all its lines. RC 10 not found, as INSERT, 99 the contract sum below what is distributed
-- onto payments, 201/202/203 a distributed document's contract currency / kind / detail changed.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_UPDATE$$
CREATE PROCEDURE U_SPR_CONFIRM_UPDATE(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT, IN p_BANK_ID INT,
  IN p_NPP INT, IN p_NPP_ORIGINAL INT, IN p_KODD VARCHAR(5), IN p_DIRECTION VARCHAR(1), IN p_D_PRED DATETIME,
  IN p_D_PRED_BANK DATETIME, IN p_D_DOC DATETIME, IN p_N_GTD VARCHAR(50), IN p_SUMP DECIMAL(18,2), IN p_VALP VARCHAR(3),
  IN p_VALK VARCHAR(3), IN p_SUMK DECIMAL(18,2), IN p_KOR VARCHAR(1), IN p_KKURS DECIMAL(18,8), IN p_PRIM VARCHAR(500),
  IN p_FLAG_READY_TO_BANK VARCHAR(1), IN p_FIO_UPOLNOMR1 VARCHAR(100), IN p_DOL_UPOLNOMR1 VARCHAR(100),
  IN p_FIO_UPOLNOMR2 VARCHAR(100), IN p_DOL_UPOLNOMR2 VARCHAR(100), IN p_FIO_UPOLNOMB VARCHAR(100),
  IN p_DOL_UPOLNOMB VARCHAR(100), IN p_USER_ID VARCHAR(50), IN p_TYPE VARCHAR(1), IN p_RC INT)
main: BEGIN
  DECLARE rc, ok1, ok2, okb, r1, r2, ub, pd INT DEFAULT 0;
  DECLARE rasp DECIMAL(18,2) DEFAULT 0;
  DECLARE o_valk, o_kodd, o_dir VARCHAR(5);
  DECLARE failed INT DEFAULT 0;
  DECLARE CONTINUE HANDLER FOR SQLEXCEPTION SET failed = 1;
  SELECT c.PD_ID, c.VALK, c.KODD, c.DIRECTION INTO pd, o_valk, o_kodd, o_dir FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0)
     AND c.NPP = p_NPP_ORIGINAL LIMIT 1;
  IF IFNULL(pd, 0) = 0 THEN SELECT 10 AS RC; LEAVE main; END IF;
  CALL SPR_CONFIRM_CHECK(p_VALP, p_VALK, p_KODD, p_D_PRED, rc);
  IF rc <> 0 THEN SELECT rc AS RC; LEAVE main; END IF;
  CALL SPR_CONFIRM_RASP_SUMS(p_RESIDENT_ID);
  SELECT IFNULL(MAX(r.SUMK_RASP), 0) INTO rasp FROM PD_RASP r WHERE r.PD_ID = pd;
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
  IF rasp > 0 THEN
    IF p_SUMK < rasp THEN SELECT 99 AS RC; LEAVE main; END IF;
    IF NOT (o_valk <=> p_VALK) THEN SELECT 201 AS RC; LEAVE main; END IF;
    IF NOT (o_kodd <=> p_KODD) THEN SELECT 202 AS RC; LEAVE main; END IF;
    IF NOT (o_dir <=> p_DIRECTION) THEN SELECT 203 AS RC; LEAVE main; END IF;
  END IF;
  IF EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID
                AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0) AND c.NPP = p_NPP AND c.PD_ID <> pd) THEN
    SELECT 130 AS RC; LEAVE main;
  END IF;
  CALL SPR_UPOLNOMR_ID(p_RESIDENT_ID, p_FIO_UPOLNOMR1, p_DOL_UPOLNOMR1, r1, ok1);
  CALL SPR_UPOLNOMR_ID(p_RESIDENT_ID, p_FIO_UPOLNOMR2, p_DOL_UPOLNOMR2, r2, ok2);
  IF ok1 = 0 OR ok2 = 0 THEN SELECT 80 AS RC; LEAVE main; END IF;
  CALL SPR_UPOLNOMB_ID(p_BANK_ID, p_FIO_UPOLNOMB, p_DOL_UPOLNOMB, ub, okb);
  IF okb = 0 THEN SELECT 90 AS RC; LEAVE main; END IF;
  UPDATE SPR_CONFIRM c SET c.NPP = p_NPP, c.KODD = p_KODD, c.DIRECTION = p_DIRECTION, c.D_DOC = p_D_DOC,
         c.N_GTD = p_N_GTD, c.VALP = p_VALP, c.SUMP = p_SUMP, c.VALK = p_VALK, c.SUMK = p_SUMK, c.KKURS = p_KKURS,
         c.KOR = p_KOR, c.`TYPE` = p_TYPE, c.PRIM = p_PRIM, c.USER_ID = p_USER_ID,
         c.D_PRED = p_D_PRED, c.D_PRED_BANK = p_D_PRED_BANK, c.BANK_ID = p_BANK_ID,
         c.FLAG_READY_TO_BANK = p_FLAG_READY_TO_BANK, c.UPOLNOMB_ID = ub, c.UPOLNOMR_ID1 = r1, c.UPOLNOMR_ID2 = r2
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = pd;
  IF IFNULL(p_SPR_ID, 0) <> 0 THEN
    UPDATE SPR_CONFIRM c SET c.D_PRED = p_D_PRED, c.D_PRED_BANK = p_D_PRED_BANK, c.BANK_ID = p_BANK_ID,
           c.FLAG_READY_TO_BANK = p_FLAG_READY_TO_BANK, c.UPOLNOMB_ID = ub, c.UPOLNOMR_ID1 = r1, c.UPOLNOMR_ID2 = r2
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID;
  END IF;
  SELECT IF(failed = 1, 10, 0) AS RC;
END$$

-- The date the certificate was unloaded for the bank, cleared on all its lines: RC 10 no such certificate.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_CLEAR_D_UNLOAD$$
CREATE PROCEDURE U_SPR_CONFIRM_CLEAR_D_UNLOAD(IN p_RESIDENT_ID INT, IN p_SPR_ID INT, IN p_PS_ID INT,
  IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  UPDATE SPR_CONFIRM c SET c.D_UNLOAD = NULL, c.FILE_UNLOAD = NULL, c.USER_ID = p_USER_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID;
  SELECT IF(ROW_COUNT() > 0, 0, 10) AS RC;
END$$

-- A whole certificate deleted with its documents (RC 10 nothing deleted, 300 a document of it is distributed onto
-- payments), or one document: PD_ID, else the line NPP of certificate SPR_ID (0: outside any) of the PS.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_DELETE$$
CREATE PROCEDURE U_SPR_CONFIRM_DELETE(IN p_RESIDENT_ID INT, IN p_SPR_ID INT, IN p_PS_ID INT, IN p_USER_ID VARCHAR(50),
  IN p_RC INT)
BEGIN
  CALL SPR_CONFIRM_RASP_SUMS(p_RESIDENT_ID);
  IF EXISTS (SELECT 1 FROM SPR_CONFIRM c JOIN PD_RASP r ON r.PD_ID = c.PD_ID AND r.SUMK_RASP <> 0
              WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID) THEN
    SELECT 300 AS RC;
  ELSE
    DELETE FROM SPR_CONFIRM WHERE RESIDENT_ID = p_RESIDENT_ID AND PS_ID = p_PS_ID AND SPR_ID = p_SPR_ID;
    SELECT IF(ROW_COUNT() > 0, 0, 10) AS RC;
  END IF;
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
END$$

DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_DELETE_BY_ID$$
CREATE PROCEDURE U_SPR_CONFIRM_DELETE_BY_ID(IN p_RESIDENT_ID INT, IN p_SPR_ID INT, IN p_PS_ID INT, IN p_NPP INT,
  IN p_PD_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
main: BEGIN
  DECLARE pd INT DEFAULT 0;
  IF IFNULL(p_PD_ID, 0) > 0 THEN
    SET pd = p_PD_ID;
  ELSE
    SELECT IFNULL(MAX(c.PD_ID), 0) INTO pd FROM SPR_CONFIRM c
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0)
       AND c.NPP = p_NPP;
  END IF;
  CALL SPR_CONFIRM_RASP_SUMS(p_RESIDENT_ID);
  IF EXISTS (SELECT 1 FROM PD_RASP r WHERE r.PD_ID = pd AND r.SUMK_RASP <> 0) THEN
    DROP TEMPORARY TABLE IF EXISTS PD_RASP;
    SELECT 300 AS RC; LEAVE main;
  END IF;
  DROP TEMPORARY TABLE IF EXISTS PD_RASP;
  DELETE FROM SPR_CONFIRM WHERE RESIDENT_ID = p_RESIDENT_ID AND PD_ID = pd;
  SELECT IF(ROW_COUNT() > 0, 0, 10) AS RC;
END$$

-- ------------------------------------------------------------------ certificate membership (FrmPD, FrmPD_Q, _Q2)
-- A document outside any certificate included into certificate SPR_ID of PS_ID: D_PRED given opens a new certificate
-- with that number and date, else the certificate is an existing one and the document takes what belongs to it.
-- RC 15 no such document, 16 it has no PS, 20 its PS is another, 30 the new number is taken, 31 a 258-П document
-- into a certificate dated from the 138-И start (01.10.2012) on, 10 no such certificate or the write failed,
-- 40 the document dated after the certificate, 41/42 a 258-П document into a 138-И certificate / the other way,
-- 43/44 a document without / with the correcting mark into a 138-И certificate with / without it.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_ADD$$
CREATE PROCEDURE U_SPR_CONFIRM_ADD(IN p_RESIDENT_ID INT, IN p_PD_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT,
  IN p_D_PRED DATETIME, IN p_USER_ID VARCHAR(50), IN p_RC INT)
main: BEGIN
  DECLARE pd_ps, sp, npp, ub, r1, r2, bank INT;
  DECLARE pd_doc, sp_pred, sp_pred_bank DATETIME;
  DECLARE pd_138, sp_138, pd_kor, sp_kor, sp_flag VARCHAR(1);
  DECLARE failed INT DEFAULT 0;
  DECLARE CONTINUE HANDLER FOR SQLEXCEPTION SET failed = 1;
  SELECT c.PD_ID, c.PS_ID, c.D_DOC, c.PRIZ_138, c.KOR INTO sp, pd_ps, pd_doc, pd_138, pd_kor FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID;
  IF sp IS NULL THEN SELECT 15 AS RC; LEAVE main; END IF;
  IF pd_ps IS NULL THEN SELECT 16 AS RC; LEAVE main; END IF;
  IF pd_ps <> p_PS_ID THEN SELECT 20 AS RC; LEAVE main; END IF;
  IF p_D_PRED IS NOT NULL THEN
    IF EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID
                  AND c.SPR_ID = p_SPR_ID) THEN
      SELECT 30 AS RC; LEAVE main;
    END IF;
    IF pd_138 = '0' AND p_D_PRED >= '2012-10-01' THEN SELECT 31 AS RC; LEAVE main; END IF;
    IF pd_doc > p_D_PRED THEN SELECT 40 AS RC; LEAVE main; END IF;
    SELECT s.BANK_ID INTO bank FROM PS s WHERE s.RESIDENT_ID = p_RESIDENT_ID AND s.PS_ID = p_PS_ID;
    UPDATE SPR_CONFIRM c SET c.SPR_ID = p_SPR_ID, c.NPP = 1, c.D_PRED = p_D_PRED, c.D_PRED_BANK = NULL,
           c.BANK_ID = IFNULL(bank, c.BANK_ID), c.FLAG_READY_TO_BANK = NULL, c.D_UNLOAD = NULL, c.FILE_UNLOAD = NULL,
           c.USER_ID = p_USER_ID
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID;
  ELSE
    SELECT c.D_PRED, c.D_PRED_BANK, c.PRIZ_138, c.BANK_ID, c.FLAG_READY_TO_BANK, c.UPOLNOMB_ID, c.UPOLNOMR_ID1,
           c.UPOLNOMR_ID2
      INTO sp_pred, sp_pred_bank, sp_138, bank, sp_flag, ub, r1, r2
      FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID
     ORDER BY c.NPP LIMIT 1;
    IF sp_pred IS NULL THEN SELECT 10 AS RC; LEAVE main; END IF;
    IF pd_doc > sp_pred THEN SELECT 40 AS RC; LEAVE main; END IF;
    IF pd_138 = '0' AND sp_138 = '1' THEN SELECT 41 AS RC; LEAVE main; END IF;
    IF pd_138 = '1' AND sp_138 = '0' THEN SELECT 42 AS RC; LEAVE main; END IF;
    IF sp_138 = '1' THEN
      SET sp_kor = IF(EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID
                                 AND c.SPR_ID = p_SPR_ID AND c.KOR = '*'), '*', NULL);
      IF sp_kor = '*' AND pd_kor IS NULL THEN SELECT 43 AS RC; LEAVE main; END IF;
      IF sp_kor IS NULL AND pd_kor = '*' THEN SELECT 44 AS RC; LEAVE main; END IF;
    END IF;
    SELECT IFNULL(MAX(c.NPP), 0) + 1 INTO npp FROM SPR_CONFIRM c
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID;
    UPDATE SPR_CONFIRM c SET c.SPR_ID = p_SPR_ID, c.NPP = npp, c.D_PRED = sp_pred, c.D_PRED_BANK = sp_pred_bank,
           c.BANK_ID = bank, c.FLAG_READY_TO_BANK = sp_flag, c.UPOLNOMB_ID = ub, c.UPOLNOMR_ID1 = r1,
           c.UPOLNOMR_ID2 = r2, c.USER_ID = p_USER_ID
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID;
  END IF;
  SELECT IF(failed = 1, 10, 0) AS RC;
END$$

-- A document taken out of its certificate (it keeps its PS; its line number becomes the next free one among the
-- PS's documents outside any certificate): RC 10 no such document in a certificate.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_REMOVE$$
CREATE PROCEDURE U_SPR_CONFIRM_REMOVE(IN p_RESIDENT_ID INT, IN p_PD_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE npp INT;
  SELECT IFNULL(MAX(x.NPP), 0) + 1 INTO npp FROM SPR_CONFIRM c
    JOIN SPR_CONFIRM x ON x.RESIDENT_ID = c.RESIDENT_ID AND x.PS_ID = c.PS_ID AND x.SPR_ID IS NULL
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID;
  UPDATE SPR_CONFIRM c SET c.SPR_ID = NULL, c.NPP = IFNULL(npp, 1), c.D_PRED = NULL, c.D_PRED_BANK = NULL,
         c.FLAG_READY_TO_BANK = NULL, c.D_UNLOAD = NULL, c.FILE_UNLOAD = NULL, c.USER_ID = p_USER_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID AND c.SPR_ID IS NOT NULL;
  SELECT IF(ROW_COUNT() > 0, 0, 10) AS RC;
END$$

-- Every document taken out of certificate SPR_ID of the PS: RC 10 no such certificate.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_REMOVE_ALL$$
CREATE PROCEDURE U_SPR_CONFIRM_REMOVE_ALL(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_SPR_ID INT, IN p_USER_ID VARCHAR(50),
  IN p_RC INT)
BEGIN
  DECLARE base INT;
  SELECT IFNULL(MAX(c.NPP), 0) INTO base FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID IS NULL;
  UPDATE SPR_CONFIRM c SET c.SPR_ID = NULL, c.NPP = base + c.NPP, c.D_PRED = NULL, c.D_PRED_BANK = NULL,
         c.FLAG_READY_TO_BANK = NULL, c.D_UNLOAD = NULL, c.FILE_UNLOAD = NULL, c.USER_ID = p_USER_ID
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.SPR_ID = p_SPR_ID;
  SELECT IF(ROW_COUNT() > 0, 0, 10) AS RC;
END$$

-- ------------------------------------------------------------------ checks of the card
-- Another document with the same values in every field given (NULL: not compared; '' DIRECTION / N_GTD: none given
-- on the document either): RC 100 and the duplicates, else RC 0. The document itself (the _ORIGINAL line) is skipped.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_CHECK_DOUBLE$$
CREATE PROCEDURE U_SPR_CONFIRM_CHECK_DOUBLE(IN p_RESIDENT_ID INT, IN p_PS_ID_ORIGINAL INT, IN p_SPR_ID_ORIGINAL INT,
  IN p_NPP_ORIGINAL INT, IN p_PS_ID INT, IN p_D_DOC DATETIME, IN p_KODD VARCHAR(5), IN p_DIRECTION VARCHAR(1),
  IN p_N_GTD VARCHAR(50), IN p_VALP VARCHAR(3), IN p_SUMP DECIMAL(18,2), IN p_VALK VARCHAR(3), IN p_SUMK DECIMAL(18,2),
  IN p_RC INT)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS PD_DOUBLE;
  CREATE TEMPORARY TABLE PD_DOUBLE AS
  SELECT c.PD_ID, c.PS_ID, c.SPR_ID, c.NPP, c.D_DOC, c.KODD, c.DIRECTION, c.N_GTD, c.VALP, c.SUMP, c.VALK, c.SUMK
    FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID
     AND NOT (p_NPP_ORIGINAL IS NOT NULL AND c.PS_ID <=> p_PS_ID_ORIGINAL AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID_ORIGINAL, 0)
              AND c.NPP = p_NPP_ORIGINAL)
     AND (p_PS_ID IS NULL OR c.PS_ID = p_PS_ID)
     AND (p_D_DOC IS NULL OR c.D_DOC = p_D_DOC)
     AND (p_KODD IS NULL OR c.KODD = p_KODD)
     AND (p_DIRECTION IS NULL OR IFNULL(c.DIRECTION, '') = p_DIRECTION)
     AND (p_N_GTD IS NULL OR IFNULL(c.N_GTD, '') = p_N_GTD)
     AND (p_VALP IS NULL OR c.VALP = p_VALP)
     AND (p_SUMP IS NULL OR c.SUMP = p_SUMP)
     AND (p_VALK IS NULL OR c.VALK = p_VALK)
     AND (p_SUMK IS NULL OR c.SUMK = p_SUMK);
  SELECT IF(COUNT(*) > 0, 100, 0) AS RC, MIN(d.PD_ID) AS PD_ID, COUNT(*) AS CNT FROM PD_DOUBLE d;
  DROP TEMPORARY TABLE PD_DOUBLE;
END$$

-- The documents of the PS in the contract currency VALK, with this one (SUMK_SPR_CONFIRM; the line SPR_ID/NPP being
-- corrected left out), against the contract sum of the PS. A document counts minus when its detail is the opposite of
-- the one the PS's kind (20th character of its number) implies (kinds 1 and 3: '2', kinds 2 and 4: '1'), else plus.
-- RC 10 no such PS or its currency is another, 100 the sum exceeded, 0 within; the sums are returned beside RC.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_CHECK_SUMK$$
CREATE PROCEDURE U_SPR_CONFIRM_CHECK_SUMK(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_VALK_SPR_CONFIRM VARCHAR(3),
  IN p_SUMK_SPR_CONFIRM DECIMAL(18,2), IN p_KODD_SPR_CONFIRM VARCHAR(5), IN p_DIRECTION_SPR_CONFIRM VARCHAR(1),
  IN p_TYPE_SPR_CONFIRM VARCHAR(1), IN p_SPR_ID INT, IN p_NPP INT, IN p_SUMK_PS DECIMAL(18,2),
  IN p_SUM_CONFIRM_PLUS DECIMAL(18,2), IN p_SUM_CONFIRM_MINUS DECIMAL(18,2), IN p_RC INT)
main: BEGIN
  DECLARE sum_ps, plus, minus DECIMAL(18,2);
  DECLARE natural_dir VARCHAR(1);
  SELECT COALESCE(d.SUMK, s.SUMK), CASE SUBSTRING(s.N_PS, 20, 1) WHEN '1' THEN '2' WHEN '3' THEN '2'
                                                                WHEN '2' THEN '1' WHEN '4' THEN '1' END
    INTO sum_ps, natural_dir
    FROM PS s LEFT JOIN DOGOVOR d ON d.RESIDENT_ID = s.RESIDENT_ID AND d.DOG_ID = s.DOG_ID AND d.DOG_NPP = s.DOG_NPP
   WHERE s.RESIDENT_ID = p_RESIDENT_ID AND s.PS_ID = p_PS_ID AND COALESCE(d.KVALK, s.KVALK) = p_VALK_SPR_CONFIRM;
  IF sum_ps IS NULL THEN
    SELECT 10 AS RC, NULL AS SUMK_PS, NULL AS SUM_CONFIRM_PLUS, NULL AS SUM_CONFIRM_MINUS; LEAVE main;
  END IF;
  SELECT IFNULL(SUM(IF(natural_dir IS NOT NULL AND c.DIRECTION IS NOT NULL AND c.DIRECTION <> natural_dir, 0, c.SUMK)), 0),
         IFNULL(SUM(IF(natural_dir IS NOT NULL AND c.DIRECTION IS NOT NULL AND c.DIRECTION <> natural_dir, c.SUMK, 0)), 0)
    INTO plus, minus
    FROM SPR_CONFIRM c
   WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PS_ID = p_PS_ID AND c.VALK = p_VALK_SPR_CONFIRM
     AND NOT (p_NPP IS NOT NULL AND IFNULL(c.SPR_ID, 0) = IFNULL(p_SPR_ID, 0) AND c.NPP = p_NPP);
  SELECT IF(plus - minus + IF(natural_dir IS NOT NULL AND p_DIRECTION_SPR_CONFIRM IS NOT NULL
                              AND p_DIRECTION_SPR_CONFIRM <> natural_dir, -1, 1) * IFNULL(p_SUMK_SPR_CONFIRM, 0) > sum_ps,
            100, 0) AS RC, sum_ps AS SUMK_PS, plus AS SUM_CONFIRM_PLUS, minus AS SUM_CONFIRM_MINUS;
END$$

-- ------------------------------------------------------------------ filter lists, search, reports
-- Every kind of supporting document (CONFIRM_DOC_NAMES, 30_nsi.sql), whatever its dates: the kind lists of the report
-- forms FrmOTCHET_SPR (certificates), FrmOTCHET_SPR_CONFIRM and FrmOTCHET_CONFIRM_DOC.
DROP PROCEDURE IF EXISTS U_CONFIRM_DOC_SELECT$$
CREATE PROCEDURE U_CONFIRM_DOC_SELECT()
BEGIN
  SELECT c.KOD, c.NAMED, c.D_BEGIN, c.D_END, c.TYPE_PS FROM CONFIRM_DOC_NAMES c ORDER BY c.KOD;
END$$

-- The values of one column over a participant's documents (PS_ID 0: all its PS), for the extended filters' lists.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_FOR_EFILTR$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_FOR_EFILTR(IN p_RESIDENT_ID INT, IN p_PS_ID INT, IN p_NAME_COLUMN VARCHAR(30))
BEGIN
  IF p_NAME_COLUMN = 'N_PS' THEN
    SELECT DISTINCT s.N_PS FROM SPR_CONFIRM c JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
     WHERE c.RESIDENT_ID = p_RESIDENT_ID AND (IFNULL(p_PS_ID, 0) = 0 OR c.PS_ID = p_PS_ID) ORDER BY s.N_PS;
  ELSE
    IF p_NAME_COLUMN IN ('KODD', 'VALP', 'VALK', 'DIRECTION', 'N_GTD', 'KODS') THEN
      SET @efiltr_sql = CONCAT('SELECT DISTINCT c.', p_NAME_COLUMN, ' AS ', p_NAME_COLUMN,
                               ' FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = ? AND (? = 0 OR c.PS_ID = ?) AND c.',
                               p_NAME_COLUMN, ' IS NOT NULL ORDER BY 1');
    ELSE
      SET @efiltr_sql = 'SELECT NULL AS NONE FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = ? AND ? = ? AND 1 = 0';
    END IF;
    SET @efiltr_r = p_RESIDENT_ID, @efiltr_p = IFNULL(p_PS_ID, 0);
    PREPARE efiltr_st FROM @efiltr_sql;
    EXECUTE efiltr_st USING @efiltr_r, @efiltr_p, @efiltr_p;
    DEALLOCATE PREPARE efiltr_st;
  END IF;
END$$

-- Documents of the user's participants matching every criterion given (NULL: any): the global search FrmFindConfirm.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_FIND$$
CREATE PROCEDURE U_SPR_CONFIRM_FIND(IN p_N_GTD VARCHAR(50), IN p_KODD VARCHAR(5), IN p_VALK VARCHAR(3),
  IN p_SUMK DECIMAL(18,2), IN p_VALP VARCHAR(3), IN p_SUMP DECIMAL(18,2), IN p_D_DOC_BEG DATETIME,
  IN p_D_DOC_END DATETIME, IN p_USER_ID VARCHAR(30))
BEGIN
  SELECT c.RESIDENT_ID, c.PD_ID, c.PS_ID, s.N_PS, c.SPR_ID, c.NPP, c.KODD, c.D_DOC, c.N_GTD, c.VALP, c.SUMP, c.VALK, c.SUMK
    FROM SPR_CONFIRM c
    JOIN U_USERS_RESIDENTS u ON u.RESIDENT_ID = c.RESIDENT_ID AND u.USER_ID = p_USER_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE (p_N_GTD IS NULL OR c.N_GTD LIKE CONCAT('%', p_N_GTD, '%'))
     AND (p_KODD IS NULL OR c.KODD = p_KODD)
     AND (p_VALK IS NULL OR c.VALK = p_VALK)
     AND (p_SUMK IS NULL OR c.SUMK = p_SUMK)
     AND (p_VALP IS NULL OR c.VALP = p_VALP)
     AND (p_SUMP IS NULL OR c.SUMP = p_SUMP)
     AND (p_D_DOC_BEG IS NULL OR c.D_DOC >= p_D_DOC_BEG)
     AND (p_D_DOC_END IS NULL OR c.D_DOC <= p_D_DOC_END)
   ORDER BY c.RESIDENT_ID, s.N_PS, c.D_DOC, c.PD_ID;
END$$

-- Documents entered more than once: of the user's participants (RESIDENT_ID 0: all of them; PS_ID 0: every PS), the
-- documents of one PS that agree in date, kind, detail, declaration number, currencies and sums with another.
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_DOUBLE$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_DOUBLE(IN p_USER_ID VARCHAR(30), IN p_RESIDENT_ID INT, IN p_PS_ID INT)
BEGIN
  SELECT c.RESIDENT_ID, r.NAMER_S, c.PS_ID, s.N_PS, c.PD_ID, c.SPR_ID, c.NPP, c.D_DOC, c.KODD, c.DIRECTION, c.N_GTD,
         c.VALP, c.SUMP, c.VALK, c.SUMK
    FROM SPR_CONFIRM c
    JOIN U_USERS_RESIDENTS u ON u.RESIDENT_ID = c.RESIDENT_ID AND u.USER_ID = p_USER_ID
    JOIN RESIDENTS r ON r.RESIDENT_ID = c.RESIDENT_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE (IFNULL(p_RESIDENT_ID, 0) = 0 OR c.RESIDENT_ID = p_RESIDENT_ID)
     AND (IFNULL(p_PS_ID, 0) = 0 OR c.PS_ID = p_PS_ID)
     AND EXISTS (SELECT 1 FROM SPR_CONFIRM x WHERE x.RESIDENT_ID = c.RESIDENT_ID AND x.PS_ID <=> c.PS_ID
                    AND x.PD_ID <> c.PD_ID AND x.D_DOC <=> c.D_DOC AND x.KODD <=> c.KODD
                    AND IFNULL(x.DIRECTION, '') = IFNULL(c.DIRECTION, '') AND IFNULL(x.N_GTD, '') = IFNULL(c.N_GTD, '')
                    AND x.VALP <=> c.VALP AND x.SUMP <=> c.SUMP AND x.VALK <=> c.VALK AND x.SUMK <=> c.SUMK)
   ORDER BY c.RESIDENT_ID, s.N_PS, c.D_DOC, c.KODD, c.PD_ID;
END$$

-- Customs declarations (N_GTD) entered more than once: documents sharing a declaration number with another one of the
-- same participant, of the same PS (_DIF_PS: of another PS); FLAG_KODD / FLAG_SUMK / FLAG_D_DOC 1: the kind / the
-- contract sum / the date must agree too.
DROP PROCEDURE IF EXISTS SPR_CONFIRM_DOUBLE_GTD$$
CREATE PROCEDURE SPR_CONFIRM_DOUBLE_GTD(IN p_USER_ID VARCHAR(30), IN p_RESIDENT_ID INT, IN p_PS_ID INT,
  IN p_FLAG_KODD INT, IN p_FLAG_SUMK INT, IN p_FLAG_D_DOC INT, IN p_DIF_PS INT)
BEGIN
  SELECT c.RESIDENT_ID, r.NAMER_S, c.PS_ID, s.N_PS, c.PD_ID, c.SPR_ID, c.NPP, c.N_GTD, c.D_DOC, c.KODD, c.DIRECTION,
         c.VALP, c.SUMP, c.VALK, c.SUMK
    FROM SPR_CONFIRM c
    JOIN U_USERS_RESIDENTS u ON u.RESIDENT_ID = c.RESIDENT_ID AND u.USER_ID = p_USER_ID
    JOIN RESIDENTS r ON r.RESIDENT_ID = c.RESIDENT_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE (IFNULL(p_RESIDENT_ID, 0) = 0 OR c.RESIDENT_ID = p_RESIDENT_ID)
     AND (IFNULL(p_PS_ID, 0) = 0 OR c.PS_ID = p_PS_ID)
     AND IFNULL(c.N_GTD, '') <> ''
     AND EXISTS (SELECT 1 FROM SPR_CONFIRM x WHERE x.RESIDENT_ID = c.RESIDENT_ID AND x.PD_ID <> c.PD_ID
                    AND x.N_GTD = c.N_GTD
                    AND IF(p_DIF_PS = 1, NOT (x.PS_ID <=> c.PS_ID), x.PS_ID <=> c.PS_ID)
                    AND (IFNULL(p_FLAG_KODD, 0) <> 1 OR x.KODD <=> c.KODD)
                    AND (IFNULL(p_FLAG_SUMK, 0) <> 1 OR x.SUMK <=> c.SUMK)
                    AND (IFNULL(p_FLAG_D_DOC, 0) <> 1 OR x.D_DOC <=> c.D_DOC))
   ORDER BY c.RESIDENT_ID, c.N_GTD, s.N_PS, c.D_DOC, c.PD_ID;
END$$

DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_DOUBLE_GTD$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_DOUBLE_GTD(IN p_USER_ID VARCHAR(30), IN p_RESIDENT_ID INT, IN p_PS_ID INT,
  IN p_FLAG_KODD INT, IN p_FLAG_SUMK INT, IN p_FLAG_D_DOC INT, IN p_FLAG_DIF_PS INT)
BEGIN
  CALL SPR_CONFIRM_DOUBLE_GTD(p_USER_ID, p_RESIDENT_ID, p_PS_ID, p_FLAG_KODD, p_FLAG_SUMK, p_FLAG_D_DOC, 0);
END$$

DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_DOUBLE_GTD_DIF_PS$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_DOUBLE_GTD_DIF_PS(IN p_USER_ID VARCHAR(30), IN p_RESIDENT_ID INT, IN p_PS_ID INT,
  IN p_FLAG_KODD INT, IN p_FLAG_SUMK INT, IN p_FLAG_D_DOC INT, IN p_FLAG_DIF_PS INT)
BEGIN
  CALL SPR_CONFIRM_DOUBLE_GTD(p_USER_ID, p_RESIDENT_ID, p_PS_ID, p_FLAG_KODD, p_FLAG_SUMK, p_FLAG_D_DOC, 1);
END$$

DELIMITER ;
