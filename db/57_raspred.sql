-- Distribution (Распределение) of the main program: a payment onto supporting documents and back
-- (FrmRaspOplataSPR_CONFIRM, FrmRaspSPR_CONFIRMOplata), a return onto payments (FrmRaspOplataOplata), the mass
-- distribution of documents onto payments (FrmAllRASPRED) and its mass cancel (FrmAllRASPREDCancel). Written from the
-- callers in 005_VELVATIX/src. OPLATA (54_payments.sql), SPR_CONFIRM (56_pd.sql), PS (53_ps.sql) are read as their
-- files create them; the sums distributed are what 54_payments.sql and 56_pd.sql read back through OPLATA_SPR_CONFIRM
-- and OPLATA_OPLATA, so lists and remainders change after a distribution and back after its cancel.
-- A contract is the payment's (or document's) own DOG_ID, else its PS's. Sums are in the contract currency (VALK).
-- The kinds (1 export of goods, 2 import of goods, 3 export of services, 4 import of services; 0 none) are worked out
-- as VK.CheckOplataForRaspredToSPR_CONFIRM, CheckSPR_CONFIRMForRaspredToOplata and CheckOplataForRaspredToOPLATA do.
-- Write procedures answer one row with RC as the forms test it. Re-runnable: load it again at any time.

-- One row per payment and document: the sum of the payment distributed onto the document, in the currency VALK.
CREATE TABLE IF NOT EXISTS OPLATA_SPR_CONFIRM (
  RESIDENT_ID INT           NOT NULL,
  OPL_ID      INT           NOT NULL,
  PD_ID       INT           NOT NULL,
  VALK        VARCHAR(3)    NULL,
  SUMK        DECIMAL(18,2) NOT NULL,
  D_RASPR     DATETIME      NOT NULL,
  USER_ID     VARCHAR(50)   NULL,
  PRIMARY KEY (RESIDENT_ID, OPL_ID, PD_ID),
  KEY OPLATA_SPR_CONFIRM_PD (RESIDENT_ID, PD_ID)
);

-- One row per return (OPL_ID) and payment (OPL_ID2): the sum of the return distributed onto the payment.
CREATE TABLE IF NOT EXISTS OPLATA_OPLATA (
  RESIDENT_ID INT           NOT NULL,
  OPL_ID      INT           NOT NULL,
  OPL_ID2     INT           NOT NULL,
  VALK        VARCHAR(3)    NULL,
  SUMK        DECIMAL(18,2) NOT NULL,
  D_RASPR     DATETIME      NOT NULL,
  USER_ID     VARCHAR(50)   NULL,
  PRIMARY KEY (RESIDENT_ID, OPL_ID, OPL_ID2),
  KEY OPLATA_OPLATA_OPL2 (RESIDENT_ID, OPL_ID2)
);

DELIMITER $$

-- ------------------------------------------------------------------ helpers
-- A sum as the forms send it (FormatSumForSQL: digits, every separator made '.'): the last '.' is the decimal point.
DROP FUNCTION IF EXISTS RASP_SUM$$
CREATE FUNCTION RASP_SUM(s VARCHAR(50)) RETURNS DECIMAL(18,2) DETERMINISTIC
BEGIN
  DECLARE t VARCHAR(50) DEFAULT TRIM(REPLACE(REPLACE(s, ',', '.'), ' ', ''));
  IF t IS NULL OR t = '' THEN RETURN NULL; END IF;
  WHILE LENGTH(t) - LENGTH(REPLACE(t, '.', '')) > 1 DO
    SET t = CONCAT(SUBSTRING_INDEX(t, '.', 1), SUBSTRING(t, LOCATE('.', t) + 1));
  END WHILE;
  RETURN CAST(t AS DECIMAL(18,2));
END$$

-- The kind of a payment distributed onto documents (VK.CheckOplataForRaspredToSPR_CONFIRM: the last rule that
-- matches wins).
DROP FUNCTION IF EXISTS RASP_OPL_TYPE$$
CREATE FUNCTION RASP_OPL_TYPE(k VARCHAR(5), d VARCHAR(1), t VARCHAR(1)) RETURNS INT DETERMINISTIC
BEGIN
  DECLARE r INT DEFAULT 0;
  SET k = IFNULL(TRIM(k), ''), d = IFNULL(TRIM(d), ''), t = IFNULL(TRIM(t), '');
  IF d = '1' AND ((k >= '10010' AND k <= '10090') OR (k = '35020' AND t = '1')) THEN SET r = 1; END IF;
  IF d = '1' AND k IN ('10100', '10200') THEN SET r = 1; END IF;
  IF d = '2' AND ((k >= '11010' AND k <= '11060') OR (k = '35020' AND t = '2')) THEN SET r = 2; END IF;
  IF d IN ('2', '9', '0') AND k IN ('11200', '11100', '23100', '23110', '23200', '23210', '23300') THEN SET r = 2; END IF;
  IF d = '1' AND ((k >= '20010' AND k <= '20070') OR (k = '35020' AND t = '3')) THEN SET r = 3; END IF;
  IF d = '1' AND k IN ('20100', '20200') THEN SET r = 3; END IF;
  IF d = '2' AND ((k >= '21010' AND k <= '21040') OR (k = '35020' AND t = '4')) THEN SET r = 4; END IF;
  IF d IN ('2', '9', '0') AND k IN ('21200', '21100', '23100', '23110', '23200', '23210', '23300') THEN SET r = 4; END IF;
  RETURN r;
END$$

-- The kind of a document distributed onto payments (VK.CheckSPR_CONFIRMForRaspredToOplata); a document marked
-- "not counted" (PR_NOT_CALC) has none.
DROP FUNCTION IF EXISTS RASP_PD_TYPE$$
CREATE FUNCTION RASP_PD_TYPE(k VARCHAR(5), d VARCHAR(1), n VARCHAR(1)) RETURNS INT DETERMINISTIC
BEGIN
  DECLARE r INT DEFAULT 0;
  IF TRIM(IFNULL(n, '')) <> '' THEN RETURN 0; END IF;
  SET k = IFNULL(TRIM(k), ''), d = IFNULL(TRIM(d), '');
  IF (k >= '01' AND k <= '02' AND d = '2') OR k = '03' THEN SET r = 1; END IF;
  IF k IN ('01_3', '02_3') THEN SET r = 1; END IF;
  IF k >= '01' AND k <= '02' AND d = '1' AND k <> '01_3' THEN SET r = 2; END IF;
  IF k IN ('01_4', '02_4') THEN SET r = 2; END IF;
  IF (k = '04' AND d = '2') OR k = '05' THEN SET r = 3; END IF;
  IF k = '04_3' THEN SET r = 3; END IF;
  IF k = '04' AND d = '1' THEN SET r = 4; END IF;
  IF k = '04_4' THEN SET r = 4; END IF;
  RETURN r;
END$$

-- The kind of a return distributed onto payments (VK.CheckOplataForRaspredToOPLATA).
DROP FUNCTION IF EXISTS RASP_VOZV_TYPE$$
CREATE FUNCTION RASP_VOZV_TYPE(k VARCHAR(5), d VARCHAR(1), t VARCHAR(1), p VARCHAR(1)) RETURNS INT DETERMINISTIC
BEGIN
  DECLARE r INT DEFAULT 0;
  SET k = IFNULL(TRIM(k), ''), d = IFNULL(TRIM(d), ''), t = IFNULL(TRIM(t), ''), p = IFNULL(TRIM(p), '');
  IF p = '0' AND k IN ('35010', '35020') THEN
    IF d = '2' AND t = '1' THEN SET r = 1; END IF;
    IF d = '1' AND t = '2' THEN SET r = 2; END IF;
    IF d = '2' AND t = '3' THEN SET r = 3; END IF;
    IF d = '1' AND t = '4' THEN SET r = 4; END IF;
  END IF;
  IF p = '1' THEN
    IF k = '10800' THEN SET r = 1; END IF;
    IF k IN ('11900', '23900') THEN SET r = 2; END IF;
    IF k = '20800' THEN SET r = 3; END IF;
    IF k IN ('21900', '23900') THEN SET r = 4; END IF;
  END IF;
  RETURN r;
END$$

-- What of a payment is distributed: onto documents, and between returns and payments (either side).
DROP FUNCTION IF EXISTS RASP_OPL_RASP$$
CREATE FUNCTION RASP_OPL_RASP(p_RESIDENT_ID INT, p_OPL_ID INT) RETURNS DECIMAL(18,2) READS SQL DATA
  RETURN IFNULL((SELECT SUM(r.SUMK) FROM OPLATA_SPR_CONFIRM r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID), 0)
       + IFNULL((SELECT SUM(r.SUMK) FROM OPLATA_OPLATA r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID), 0)
       + IFNULL((SELECT SUM(r.SUMK) FROM OPLATA_OPLATA r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID2 = p_OPL_ID), 0)$$

-- What of a document is distributed onto payments.
DROP FUNCTION IF EXISTS RASP_PD_RASP$$
CREATE FUNCTION RASP_PD_RASP(p_RESIDENT_ID INT, p_PD_ID INT) RETURNS DECIMAL(18,2) READS SQL DATA
  RETURN IFNULL((SELECT SUM(r.SUMK) FROM OPLATA_SPR_CONFIRM r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.PD_ID = p_PD_ID), 0)$$

DELIMITER ;

-- Payments and documents as the distribution sees them: contract, kinds, distributed sum and remainder.
CREATE OR REPLACE SQL SECURITY INVOKER VIEW RASP_OPLATA AS
SELECT o.RESIDENT_ID, o.OPL_ID, o.PS_ID, s.N_PS, o.NPP, o.DIRECTION, o.KODOP, o.`TYPE`, o.VALP, o.SUMP, o.VALK, o.SUMK,
       o.D_REFER, o.PRIM, o.PRIM_BANK, o.PRIZ_138, COALESCE(o.DOG_ID, s.DOG_ID) AS DOG_ID,
       RASP_OPL_TYPE(o.KODOP, o.DIRECTION, o.`TYPE`) AS TYPE_PD,
       RASP_VOZV_TYPE(o.KODOP, o.DIRECTION, o.`TYPE`, o.PRIZ_138) AS TYPE_VOZV,
       RASP_OPL_RASP(o.RESIDENT_ID, o.OPL_ID) AS SUM_RASPR_ALL,
       IFNULL(o.SUMK, 0) - RASP_OPL_RASP(o.RESIDENT_ID, o.OPL_ID) AS SUM_OST
  FROM OPLATA o
  LEFT JOIN PS s ON s.RESIDENT_ID = o.RESIDENT_ID AND s.PS_ID = o.PS_ID;

CREATE OR REPLACE SQL SECURITY INVOKER VIEW RASP_PD AS
SELECT c.RESIDENT_ID, c.PD_ID, c.SPR_ID, c.PS_ID, s.N_PS, c.NPP, c.KODD, c.DIRECTION, c.D_DOC, c.N_GTD, c.D_PRED,
       c.D_PRED_BANK, c.VALK, c.SUMK, c.PRIM, c.PRIM_VBK, c.OT_PRIM, c.PR_NOT_CALC, COALESCE(c.DOG_ID, s.DOG_ID) AS DOG_ID,
       RASP_PD_TYPE(c.KODD, c.DIRECTION, c.PR_NOT_CALC) AS TYPE_PD,
       RASP_PD_RASP(c.RESIDENT_ID, c.PD_ID) AS SUM_RASPR,
       IFNULL(c.SUMK, 0) - RASP_PD_RASP(c.RESIDENT_ID, c.PD_ID) AS SUM_OST
  FROM SPR_CONFIRM c
  LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID;

DELIMITER $$

-- ------------------------------------------------------------------ lists
-- The documents a payment is distributed onto (FrmRaspOplataSPR_CONFIRM, the upper grids).
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_RASPRED$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_RASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT)
BEGIN
  SELECT d.PD_ID, d.SPR_ID, d.RESIDENT_ID, d.PS_ID, d.N_PS, d.NPP, d.KODD, d.DIRECTION, d.D_DOC, d.N_GTD, d.D_PRED,
         d.D_PRED_BANK, d.SUMK, d.VALK, d.PRIM, d.PRIM_VBK, d.OT_PRIM, IF(d.PS_ID <=> o.PS_ID, '', '*') AS PRIZ_DR_PS,
         d.SUM_OST, d.SUM_RASPR, r.SUMK AS SUM_RASPR_THIS_OPLATA, r.D_RASPR AS D_RASPR_THIS_OPLATA,
         IFNULL(d.DOG_ID, 0) AS PD_DOG_ID, U_BIT(0) AS MARK
    FROM OPLATA_SPR_CONFIRM r
    JOIN RASP_PD d ON d.RESIDENT_ID = r.RESIDENT_ID AND d.PD_ID = r.PD_ID
    JOIN OPLATA o ON o.RESIDENT_ID = r.RESIDENT_ID AND o.OPL_ID = r.OPL_ID
   WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID
   ORDER BY d.D_DOC, d.PD_ID;
END$$

-- The documents of the payment's contract (else of its PS) of the kind p_FLAG_SELECT with a remainder (the lower grids).
DROP PROCEDURE IF EXISTS U_SPR_CONFIRM_SELECT_NOTRASPRED$$
CREATE PROCEDURE U_SPR_CONFIRM_SELECT_NOTRASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_FLAG_SELECT INT)
BEGIN
  SELECT d.PD_ID, d.SPR_ID, d.RESIDENT_ID, d.PS_ID, d.N_PS, d.NPP, d.KODD, d.DIRECTION, d.D_DOC, d.N_GTD, d.D_PRED,
         d.D_PRED_BANK, d.SUMK, d.VALK, d.PRIM, d.PRIM_VBK, d.OT_PRIM, IF(d.PS_ID <=> o.PS_ID, '', '*') AS PRIZ_DR_PS,
         d.SUM_OST, d.SUM_RASPR, r.SUMK AS SUM_RASPR_THIS_OPLATA, r.D_RASPR AS D_RASPR_THIS_OPLATA,
         IFNULL(d.DOG_ID, 0) AS PD_DOG_ID, U_BIT(0) AS MARK
    FROM RASP_OPLATA o
    JOIN RASP_PD d ON d.RESIDENT_ID = o.RESIDENT_ID
                  AND ((o.DOG_ID IS NOT NULL AND d.DOG_ID = o.DOG_ID) OR (o.DOG_ID IS NULL AND d.PS_ID = o.PS_ID))
    LEFT JOIN OPLATA_SPR_CONFIRM r ON r.RESIDENT_ID = o.RESIDENT_ID AND r.OPL_ID = o.OPL_ID AND r.PD_ID = d.PD_ID
   WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID
     AND IFNULL(p_FLAG_SELECT, 0) > 0 AND d.TYPE_PD = p_FLAG_SELECT AND d.SUM_OST > 0
   ORDER BY d.D_DOC, d.PD_ID;
END$$

-- The payments a document is distributed onto (FrmRaspSPR_CONFIRMOplata, the upper grids).
DROP PROCEDURE IF EXISTS U_OPLATA_SELECT_RASPRED$$
CREATE PROCEDURE U_OPLATA_SELECT_RASPRED(IN p_RESIDENT_ID INT, IN p_PD_ID INT)
BEGIN
  SELECT o.OPL_ID, o.RESIDENT_ID, o.PS_ID, o.N_PS, o.NPP, o.DIRECTION, o.KODOP, o.`TYPE`, o.VALP, o.SUMP, o.VALK, o.SUMK,
         o.D_REFER, o.PRIM, o.PRIM_BANK, IF(o.PS_ID <=> c.PS_ID, '', '*') AS PRIZ_DR_PS, o.SUM_OST, o.SUM_RASPR_ALL,
         r.SUMK AS SUM_RASPR_THIS_PD, r.D_RASPR AS D_RASPR_THIS_PD, IFNULL(o.DOG_ID, 0) AS OPL_DOG_ID, U_BIT(0) AS MARK
    FROM OPLATA_SPR_CONFIRM r
    JOIN RASP_OPLATA o ON o.RESIDENT_ID = r.RESIDENT_ID AND o.OPL_ID = r.OPL_ID
    JOIN SPR_CONFIRM c ON c.RESIDENT_ID = r.RESIDENT_ID AND c.PD_ID = r.PD_ID
   WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.PD_ID = p_PD_ID
   ORDER BY o.D_REFER, o.NPP, o.OPL_ID;
END$$

-- The payments of the document's contract (else of its PS) of the kind p_FLAG_SELECT with a remainder.
DROP PROCEDURE IF EXISTS U_OPLATA_SELECT_NOTRASPRED$$
CREATE PROCEDURE U_OPLATA_SELECT_NOTRASPRED(IN p_RESIDENT_ID INT, IN p_PD_ID INT, IN p_FLAG_SELECT INT)
BEGIN
  SELECT o.OPL_ID, o.RESIDENT_ID, o.PS_ID, o.N_PS, o.NPP, o.DIRECTION, o.KODOP, o.`TYPE`, o.VALP, o.SUMP, o.VALK, o.SUMK,
         o.D_REFER, o.PRIM, o.PRIM_BANK, IF(o.PS_ID <=> d.PS_ID, '', '*') AS PRIZ_DR_PS, o.SUM_OST, o.SUM_RASPR_ALL,
         r.SUMK AS SUM_RASPR_THIS_PD, r.D_RASPR AS D_RASPR_THIS_PD, IFNULL(o.DOG_ID, 0) AS OPL_DOG_ID, U_BIT(0) AS MARK
    FROM RASP_PD d
    JOIN RASP_OPLATA o ON o.RESIDENT_ID = d.RESIDENT_ID
                      AND ((d.DOG_ID IS NOT NULL AND o.DOG_ID = d.DOG_ID) OR (d.DOG_ID IS NULL AND o.PS_ID = d.PS_ID))
    LEFT JOIN OPLATA_SPR_CONFIRM r ON r.RESIDENT_ID = d.RESIDENT_ID AND r.OPL_ID = o.OPL_ID AND r.PD_ID = d.PD_ID
   WHERE d.RESIDENT_ID = p_RESIDENT_ID AND d.PD_ID = p_PD_ID
     AND IFNULL(p_FLAG_SELECT, 0) > 0 AND o.TYPE_PD = p_FLAG_SELECT AND o.SUM_OST > 0
   ORDER BY o.D_REFER, o.NPP, o.OPL_ID;
END$$

-- The payments a return is distributed onto (FrmRaspOplataOplata, the upper grids).
DROP PROCEDURE IF EXISTS U_OPLATA_SELECT_RASPRED_VOZV$$
CREATE PROCEDURE U_OPLATA_SELECT_RASPRED_VOZV(IN p_RESIDENT_ID INT, IN p_OPL_ID INT)
BEGIN
  SELECT o.OPL_ID, o.RESIDENT_ID, o.PS_ID, o.N_PS, o.NPP, o.DIRECTION, o.KODOP, o.`TYPE`, o.VALP, o.SUMP, o.VALK, o.SUMK,
         o.D_REFER, o.PRIM, o.PRIM_BANK, IF(o.PS_ID <=> v.PS_ID, '', '*') AS PRIZ_DR_PS, o.SUM_OST, o.SUM_RASPR_ALL,
         r.SUMK AS SUM_RASPR_THIS_VOZV, r.D_RASPR AS D_RASPR_THIS_VOZV, IFNULL(o.DOG_ID, 0) AS OPL_DOG_ID, U_BIT(0) AS MARK
    FROM OPLATA_OPLATA r
    JOIN RASP_OPLATA o ON o.RESIDENT_ID = r.RESIDENT_ID AND o.OPL_ID = r.OPL_ID2
    JOIN OPLATA v ON v.RESIDENT_ID = r.RESIDENT_ID AND v.OPL_ID = r.OPL_ID
   WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID
   ORDER BY o.D_REFER, o.NPP, o.OPL_ID;
END$$

-- The payments of the return's contract (else of its PS) of the kind p_FLAG_SELECT with a remainder.
DROP PROCEDURE IF EXISTS U_OPLATA_SELECT_NOTRASPRED_VOZV$$
CREATE PROCEDURE U_OPLATA_SELECT_NOTRASPRED_VOZV(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_FLAG_SELECT INT)
BEGIN
  SELECT o.OPL_ID, o.RESIDENT_ID, o.PS_ID, o.N_PS, o.NPP, o.DIRECTION, o.KODOP, o.`TYPE`, o.VALP, o.SUMP, o.VALK, o.SUMK,
         o.D_REFER, o.PRIM, o.PRIM_BANK, IF(o.PS_ID <=> v.PS_ID, '', '*') AS PRIZ_DR_PS, o.SUM_OST, o.SUM_RASPR_ALL,
         r.SUMK AS SUM_RASPR_THIS_VOZV, r.D_RASPR AS D_RASPR_THIS_VOZV, IFNULL(o.DOG_ID, 0) AS OPL_DOG_ID, U_BIT(0) AS MARK
    FROM RASP_OPLATA v
    JOIN RASP_OPLATA o ON o.RESIDENT_ID = v.RESIDENT_ID AND o.OPL_ID <> v.OPL_ID
                      AND ((v.DOG_ID IS NOT NULL AND o.DOG_ID = v.DOG_ID) OR (v.DOG_ID IS NULL AND o.PS_ID = v.PS_ID))
    LEFT JOIN OPLATA_OPLATA r ON r.RESIDENT_ID = v.RESIDENT_ID AND r.OPL_ID = v.OPL_ID AND r.OPL_ID2 = o.OPL_ID
   WHERE v.RESIDENT_ID = p_RESIDENT_ID AND v.OPL_ID = p_OPL_ID
     AND IFNULL(p_FLAG_SELECT, 0) > 0 AND o.TYPE_PD = p_FLAG_SELECT AND o.SUM_OST > 0
   ORDER BY o.D_REFER, o.NPP, o.OPL_ID;
END$$

-- ------------------------------------------------------------------ distribute, cancel
-- Distributes p_SUMK of a payment onto a document. RC 0 done; 10 payment not found, 11 its contract undefined;
-- 20 document not found, 21 it is "not counted", 22 its contract undefined; 30 sum not above 0; 40 the currencies
-- differ, 41 the contracts differ, 45 the pair is distributed already in another currency; 50 the payment, 51 the
-- document is of no kind to distribute, 52 their kinds differ; 31 beyond the payment's, 32 beyond the document's
-- remainder; 60 the write failed.
DROP PROCEDURE IF EXISTS U_OPLATA_SPR_CONFIRM_RASPRED$$
CREATE PROCEDURE U_OPLATA_SPR_CONFIRM_RASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_PD_ID INT, IN p_SUMK VARCHAR(50),
  IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE s DECIMAL(18,2) DEFAULT RASP_SUM(p_SUMK);
  DECLARE o_dog, d_dog, o_t, d_t INT;
  DECLARE o_valk, d_valk, d_nc VARCHAR(3);
  DECLARE o_ost, d_ost DECIMAL(18,2);
  DECLARE rc INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 60 AS RC;
  IF NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID) THEN SET rc = 10;
  ELSE
    SELECT o.DOG_ID, o.TYPE_PD, o.VALK, o.SUM_OST INTO o_dog, o_t, o_valk, o_ost
      FROM RASP_OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID;
    IF o_dog IS NULL THEN SET rc = 11;
    ELSEIF NOT EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID) THEN SET rc = 20;
    ELSE
      SELECT d.DOG_ID, d.TYPE_PD, d.VALK, d.SUM_OST, TRIM(IFNULL(d.PR_NOT_CALC, '')) INTO d_dog, d_t, d_valk, d_ost, d_nc
        FROM RASP_PD d WHERE d.RESIDENT_ID = p_RESIDENT_ID AND d.PD_ID = p_PD_ID;
      SET rc = CASE WHEN d_nc <> '' THEN 21
                    WHEN d_dog IS NULL THEN 22
                    WHEN s IS NULL OR s <= 0 THEN 30
                    WHEN NOT (d_valk <=> o_valk) THEN 40
                    WHEN d_dog <> o_dog THEN 41
                    WHEN EXISTS (SELECT 1 FROM OPLATA_SPR_CONFIRM r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID
                                    AND r.PD_ID = p_PD_ID AND NOT (r.VALK <=> o_valk)) THEN 45
                    WHEN o_t = 0 THEN 50
                    WHEN d_t = 0 THEN 51
                    WHEN o_t <> d_t THEN 52
                    WHEN s > o_ost THEN 31
                    WHEN s > d_ost THEN 32
                    ELSE 0 END;
    END IF;
  END IF;
  IF rc = 0 THEN
    INSERT INTO OPLATA_SPR_CONFIRM (RESIDENT_ID, OPL_ID, PD_ID, VALK, SUMK, D_RASPR, USER_ID)
    VALUES (p_RESIDENT_ID, p_OPL_ID, p_PD_ID, o_valk, s, NOW(), p_USER_ID)
    ON DUPLICATE KEY UPDATE SUMK = SUMK + VALUES(SUMK), D_RASPR = VALUES(D_RASPR), USER_ID = VALUES(USER_ID);
  END IF;
  SELECT rc AS RC;
END$$

-- Takes back p_SUMK of what a payment has distributed onto a document. RC 0 done; 10 payment, 20 document not found;
-- 30 sum not above 0; 50 nothing distributed between them; 35 beyond what is distributed; 40 (document currency) and
-- 45 (currency of the distribution) other than the payment's: only the whole sum can be taken back.
DROP PROCEDURE IF EXISTS U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED$$
CREATE PROCEDURE U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_PD_ID INT,
  IN p_SUMK VARCHAR(50), IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE s DECIMAL(18,2) DEFAULT RASP_SUM(p_SUMK);
  DECLARE o_valk, d_valk, r_valk VARCHAR(3);
  DECLARE r_sum DECIMAL(18,2);
  DECLARE rc INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 50 AS RC;
  SET o_valk = (SELECT o.VALK FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID);
  SET d_valk = (SELECT c.VALK FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID);
  SELECT r.SUMK, r.VALK INTO r_sum, r_valk FROM OPLATA_SPR_CONFIRM r
   WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.PD_ID = p_PD_ID;
  SET rc = CASE WHEN NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID) THEN 10
                WHEN NOT EXISTS (SELECT 1 FROM SPR_CONFIRM c WHERE c.RESIDENT_ID = p_RESIDENT_ID AND c.PD_ID = p_PD_ID) THEN 20
                WHEN s IS NULL OR s <= 0 THEN 30
                WHEN r_sum IS NULL THEN 50
                WHEN s > r_sum THEN 35
                WHEN s < r_sum AND NOT (d_valk <=> o_valk) THEN 40
                WHEN s < r_sum AND NOT (r_valk <=> o_valk) THEN 45
                ELSE 0 END;
  IF rc = 0 THEN
    IF s = r_sum THEN
      DELETE r FROM OPLATA_SPR_CONFIRM r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.PD_ID = p_PD_ID;
    ELSE
      UPDATE OPLATA_SPR_CONFIRM r SET r.SUMK = r.SUMK - s, r.D_RASPR = NOW(), r.USER_ID = p_USER_ID
       WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.PD_ID = p_PD_ID;
    END IF;
  END IF;
  SELECT rc AS RC;
END$$

-- Distributes p_SUMK of a return (p_OPL_ID) onto a payment (p_OPL_ID2). RC as U_OPLATA_SPR_CONFIRM_RASPRED with the
-- return in the payment's place and the payment in the document's: 10/11 the return, 20/22 the payment, 30, 40, 41,
-- 45, 50 the return, 51 the payment of no kind, 52 kinds differ, 31 beyond the return's, 32 beyond the payment's
-- remainder, 60.
DROP PROCEDURE IF EXISTS U_OPLATA_OPLATA_RASPRED$$
CREATE PROCEDURE U_OPLATA_OPLATA_RASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_OPL_ID2 INT, IN p_SUMK VARCHAR(50),
  IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE s DECIMAL(18,2) DEFAULT RASP_SUM(p_SUMK);
  DECLARE v_dog, o_dog, v_t, o_t INT;
  DECLARE v_valk, o_valk VARCHAR(3);
  DECLARE v_ost, o_ost DECIMAL(18,2);
  DECLARE rc INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 60 AS RC;
  IF NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID) THEN SET rc = 10;
  ELSE
    SELECT v.DOG_ID, v.TYPE_VOZV, v.VALK, v.SUM_OST INTO v_dog, v_t, v_valk, v_ost
      FROM RASP_OPLATA v WHERE v.RESIDENT_ID = p_RESIDENT_ID AND v.OPL_ID = p_OPL_ID;
    IF v_dog IS NULL THEN SET rc = 11;
    ELSEIF NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID2)
        OR p_OPL_ID2 = p_OPL_ID THEN SET rc = 20;
    ELSE
      SELECT o.DOG_ID, o.TYPE_PD, o.VALK, o.SUM_OST INTO o_dog, o_t, o_valk, o_ost
        FROM RASP_OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID2;
      SET rc = CASE WHEN o_dog IS NULL THEN 22
                    WHEN s IS NULL OR s <= 0 THEN 30
                    WHEN NOT (o_valk <=> v_valk) THEN 40
                    WHEN o_dog <> v_dog THEN 41
                    WHEN EXISTS (SELECT 1 FROM OPLATA_OPLATA r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID
                                    AND r.OPL_ID2 = p_OPL_ID2 AND NOT (r.VALK <=> v_valk)) THEN 45
                    WHEN v_t = 0 THEN 50
                    WHEN o_t = 0 THEN 51
                    WHEN v_t <> o_t THEN 52
                    WHEN s > v_ost THEN 31
                    WHEN s > o_ost THEN 32
                    ELSE 0 END;
    END IF;
  END IF;
  IF rc = 0 THEN
    INSERT INTO OPLATA_OPLATA (RESIDENT_ID, OPL_ID, OPL_ID2, VALK, SUMK, D_RASPR, USER_ID)
    VALUES (p_RESIDENT_ID, p_OPL_ID, p_OPL_ID2, v_valk, s, NOW(), p_USER_ID)
    ON DUPLICATE KEY UPDATE SUMK = SUMK + VALUES(SUMK), D_RASPR = VALUES(D_RASPR), USER_ID = VALUES(USER_ID);
  END IF;
  SELECT rc AS RC;
END$$

-- Takes back p_SUMK of what a return has distributed onto a payment. RC as U_OPLATA_SPR_CONFIRM_CANCEL_RASPRED
-- (20: the payment not found).
DROP PROCEDURE IF EXISTS U_OPLATA_OPLATA_CANCEL_RASPRED$$
CREATE PROCEDURE U_OPLATA_OPLATA_CANCEL_RASPRED(IN p_RESIDENT_ID INT, IN p_OPL_ID INT, IN p_OPL_ID2 INT,
  IN p_SUMK VARCHAR(50), IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE s DECIMAL(18,2) DEFAULT RASP_SUM(p_SUMK);
  DECLARE v_valk, o_valk, r_valk VARCHAR(3);
  DECLARE r_sum DECIMAL(18,2);
  DECLARE rc INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 50 AS RC;
  SET v_valk = (SELECT o.VALK FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID);
  SET o_valk = (SELECT o.VALK FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID2);
  SELECT r.SUMK, r.VALK INTO r_sum, r_valk FROM OPLATA_OPLATA r
   WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.OPL_ID2 = p_OPL_ID2;
  SET rc = CASE WHEN NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID) THEN 10
                WHEN NOT EXISTS (SELECT 1 FROM OPLATA o WHERE o.RESIDENT_ID = p_RESIDENT_ID AND o.OPL_ID = p_OPL_ID2) THEN 20
                WHEN s IS NULL OR s <= 0 THEN 30
                WHEN r_sum IS NULL THEN 50
                WHEN s > r_sum THEN 35
                WHEN s < r_sum AND NOT (o_valk <=> v_valk) THEN 40
                WHEN s < r_sum AND NOT (r_valk <=> v_valk) THEN 45
                ELSE 0 END;
  IF rc = 0 THEN
    IF s = r_sum THEN
      DELETE r FROM OPLATA_OPLATA r WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.OPL_ID2 = p_OPL_ID2;
    ELSE
      UPDATE OPLATA_OPLATA r SET r.SUMK = r.SUMK - s, r.D_RASPR = NOW(), r.USER_ID = p_USER_ID
       WHERE r.RESIDENT_ID = p_RESIDENT_ID AND r.OPL_ID = p_OPL_ID AND r.OPL_ID2 = p_OPL_ID2;
    END IF;
  END IF;
  SELECT rc AS RC;
END$$

-- ------------------------------------------------------------------ mass distribution
-- Distributes anew, in calendar order, the documents of kind p_TYPE onto the payments of that kind: of one
-- participant (else of every participant granted to the user), of one contract (0: all). What was distributed
-- between such documents and payments before is taken back first (FrmAllRASPRED warns of it). Each document in
-- turn (by date) takes from the earliest payments of its contract and currency with a remainder. One row: RC
-- (0, or 60 when the run failed and nothing changed), CNT_PD and CNT_OPL the documents and payments distributed.
DROP PROCEDURE IF EXISTS RASPRED_ALL$$
CREATE PROCEDURE RASPRED_ALL(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_USER_ID VARCHAR(50), IN p_TYPE INT)
BEGIN
  DECLARE v_res, v_pd, v_opl INT;
  DECLARE v_s DECIMAL(18,2);
  DECLARE v_valk VARCHAR(3);
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; SELECT 60 AS RC, 0 AS CNT_PD, 0 AS CNT_OPL; END;
  DROP TEMPORARY TABLE IF EXISTS RASP_SCOPE;
  CREATE TEMPORARY TABLE RASP_SCOPE (RESIDENT_ID INT NOT NULL PRIMARY KEY);
  IF IFNULL(p_RESIDENT_ID, 0) > 0 THEN
    INSERT INTO RASP_SCOPE VALUES (p_RESIDENT_ID);
  ELSE
    INSERT INTO RASP_SCOPE SELECT u.RESIDENT_ID FROM U_USERS_RESIDENTS u WHERE u.USER_ID = p_USER_ID;
  END IF;
  DROP TEMPORARY TABLE IF EXISTS RASP_DONE;
  CREATE TEMPORARY TABLE RASP_DONE (RESIDENT_ID INT NOT NULL, PD_ID INT NOT NULL, OPL_ID INT NOT NULL);
  START TRANSACTION;
  DELETE r FROM OPLATA_SPR_CONFIRM r
    JOIN RASP_SCOPE x ON x.RESIDENT_ID = r.RESIDENT_ID
    JOIN SPR_CONFIRM c ON c.RESIDENT_ID = r.RESIDENT_ID AND c.PD_ID = r.PD_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE RASP_PD_TYPE(c.KODD, c.DIRECTION, c.PR_NOT_CALC) = p_TYPE
     AND (IFNULL(p_DOG_ID, 0) = 0 OR COALESCE(c.DOG_ID, s.DOG_ID) = p_DOG_ID);
  distribute: LOOP
    SET v_pd = NULL;
    SELECT d.RESIDENT_ID, d.PD_ID INTO v_res, v_pd
      FROM RASP_PD d JOIN RASP_SCOPE x ON x.RESIDENT_ID = d.RESIDENT_ID
     WHERE d.TYPE_PD = p_TYPE AND d.SUM_OST > 0 AND d.DOG_ID IS NOT NULL
       AND (IFNULL(p_DOG_ID, 0) = 0 OR d.DOG_ID = p_DOG_ID)
       AND EXISTS (SELECT 1 FROM RASP_OPLATA o WHERE o.RESIDENT_ID = d.RESIDENT_ID AND o.DOG_ID = d.DOG_ID
                      AND o.VALK <=> d.VALK AND o.TYPE_PD = p_TYPE AND o.SUM_OST > 0)
     ORDER BY d.RESIDENT_ID, d.D_DOC, d.PD_ID LIMIT 1;
    IF v_pd IS NULL THEN LEAVE distribute; END IF;
    SELECT o.OPL_ID, LEAST(o.SUM_OST, d.SUM_OST), d.VALK INTO v_opl, v_s, v_valk
      FROM RASP_PD d JOIN RASP_OPLATA o ON o.RESIDENT_ID = d.RESIDENT_ID AND o.DOG_ID = d.DOG_ID AND o.VALK <=> d.VALK
     WHERE d.RESIDENT_ID = v_res AND d.PD_ID = v_pd AND o.TYPE_PD = p_TYPE AND o.SUM_OST > 0
     ORDER BY o.D_REFER, o.NPP, o.OPL_ID LIMIT 1;
    INSERT INTO OPLATA_SPR_CONFIRM (RESIDENT_ID, OPL_ID, PD_ID, VALK, SUMK, D_RASPR, USER_ID)
    VALUES (v_res, v_opl, v_pd, v_valk, v_s, NOW(), p_USER_ID)
    ON DUPLICATE KEY UPDATE SUMK = SUMK + VALUES(SUMK), D_RASPR = VALUES(D_RASPR), USER_ID = VALUES(USER_ID);
    INSERT INTO RASP_DONE VALUES (v_res, v_pd, v_opl);
  END LOOP;
  COMMIT;
  SELECT 0 AS RC, (SELECT COUNT(DISTINCT RESIDENT_ID, PD_ID) FROM RASP_DONE) AS CNT_PD,
         (SELECT COUNT(DISTINCT RESIDENT_ID, OPL_ID) FROM RASP_DONE) AS CNT_OPL;
  DROP TEMPORARY TABLE IF EXISTS RASP_DONE;
  DROP TEMPORARY TABLE IF EXISTS RASP_SCOPE;
END$$

DROP PROCEDURE IF EXISTS U_RASPRED_EXPORT_TOV$$
CREATE PROCEDURE U_RASPRED_EXPORT_TOV(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
  CALL RASPRED_ALL(p_RESIDENT_ID, p_DOG_ID, p_USER_ID, 1)$$

DROP PROCEDURE IF EXISTS U_RASPRED_IMPORT_TOV$$
CREATE PROCEDURE U_RASPRED_IMPORT_TOV(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
  CALL RASPRED_ALL(p_RESIDENT_ID, p_DOG_ID, p_USER_ID, 2)$$

DROP PROCEDURE IF EXISTS U_RASPRED_EXPORT_USL$$
CREATE PROCEDURE U_RASPRED_EXPORT_USL(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
  CALL RASPRED_ALL(p_RESIDENT_ID, p_DOG_ID, p_USER_ID, 3)$$

DROP PROCEDURE IF EXISTS U_RASPRED_IMPORT_USL$$
CREATE PROCEDURE U_RASPRED_IMPORT_USL(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_USER_ID VARCHAR(50), IN p_RC INT)
  CALL RASPRED_ALL(p_RESIDENT_ID, p_DOG_ID, p_USER_ID, 4)$$

-- Takes back every distribution of documents onto payments of one participant (else of every participant granted
-- to the user), of one contract (0: all), made (last) within the given date-times (NULL: open; to the minute).
-- One row: RC (0, 10 failed), CNT_ALL the distributions taken back.
DROP PROCEDURE IF EXISTS U_CANCEL_RASPRED_ALL$$
CREATE PROCEDURE U_CANCEL_RASPRED_ALL(IN p_RESIDENT_ID INT, IN p_DOG_ID INT, IN p_DATE_BEGIN DATETIME,
  IN p_DATE_END DATETIME, IN p_USER_ID VARCHAR(50), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC, 0 AS CNT_ALL;
  DELETE r FROM OPLATA_SPR_CONFIRM r
    JOIN SPR_CONFIRM c ON c.RESIDENT_ID = r.RESIDENT_ID AND c.PD_ID = r.PD_ID
    LEFT JOIN PS s ON s.RESIDENT_ID = c.RESIDENT_ID AND s.PS_ID = c.PS_ID
   WHERE (r.RESIDENT_ID = p_RESIDENT_ID
          OR (IFNULL(p_RESIDENT_ID, 0) = 0
              AND r.RESIDENT_ID IN (SELECT u.RESIDENT_ID FROM U_USERS_RESIDENTS u WHERE u.USER_ID = p_USER_ID)))
     AND (IFNULL(p_DOG_ID, 0) = 0 OR COALESCE(c.DOG_ID, s.DOG_ID) = p_DOG_ID)
     AND (p_DATE_BEGIN IS NULL OR r.D_RASPR >= p_DATE_BEGIN)
     AND (p_DATE_END IS NULL OR r.D_RASPR < p_DATE_END + INTERVAL 1 MINUTE);
  SELECT 0 AS RC, ROW_COUNT() AS CNT_ALL;
END$$

DELIMITER ;
