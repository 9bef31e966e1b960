-- Code lists (NSI.exe edits VALW, VALUTA, KTAM and OKSMT and shows the rest read-only; VELVATIX reads them all)
-- and the U_* procedures NSI calls. Written from the callers in 003_NSI/src (and the columns 005_VELVATIX reads).
-- Parameters carry the callers' names; inside the procedures columns are always qualified (t.KOD) so that the
-- bare names are the parameters. Write procedures answer RC (0 ok, 10 error, others as their callers read them).

CREATE TABLE VALW (
  KOD      VARCHAR(3)   NOT NULL PRIMARY KEY,
  NAMEV    VARCHAR(100) NOT NULL,
  KOD_LAT  VARCHAR(3)   NOT NULL
);

CREATE TABLE VALUTA (
  KOD    VARCHAR(3)     NOT NULL,
  DATEK  DATETIME       NOT NULL,
  KOL    INT            NOT NULL,
  OKURS  DECIMAL(19,4)  NOT NULL,
  PRIMARY KEY (KOD, DATEK),
  FOREIGN KEY (KOD) REFERENCES VALW (KOD) ON UPDATE CASCADE ON DELETE CASCADE
);

CREATE TABLE KTAM (
  KOD    VARCHAR(8)   NOT NULL PRIMARY KEY,
  NAMET  VARCHAR(250) NOT NULL
);

CREATE TABLE OKSMT (
  KOD         VARCHAR(3)   NOT NULL PRIMARY KEY,
  NAMES       VARCHAR(100) NOT NULL,
  NAMES_FULL  VARCHAR(250) NOT NULL
);

CREATE TABLE BIK (
  KOD      VARCHAR(9)   NOT NULL PRIMARY KEY,
  REGNB    VARCHAR(9),
  NAMEB    VARCHAR(250) NOT NULL,
  NAMEB_S  VARCHAR(100)
);

CREATE TABLE SWIFT (
  KOD    VARCHAR(11)  NOT NULL PRIMARY KEY,
  NAMEB  VARCHAR(250) NOT NULL,
  KODS   VARCHAR(3)
);

-- PRIZ_138: '0' codes of instruction 117-I, '1' of 138-I; PR_*: 1 = the code is ticked for services/contracts/credits.
CREATE TABLE VIDOP (
  KOD          VARCHAR(5)   NOT NULL PRIMARY KEY,
  NAMEOP       VARCHAR(500) NOT NULL,
  D_BEGIN      DATETIME,
  D_END        DATETIME,
  PRIZ_138     CHAR(1)      NOT NULL DEFAULT '0',
  PR_USLUG     INT          NOT NULL DEFAULT 0,
  PR_KONTRAKT  INT          NOT NULL DEFAULT 0,
  PR_KREDIT    INT          NOT NULL DEFAULT 0
);

CREATE TABLE VIDOB (
  KOD    VARCHAR(2)   NOT NULL PRIMARY KEY,
  NAMEO  VARCHAR(250) NOT NULL
);

CREATE TABLE POGASHEN (
  KOD       VARCHAR(1)   NOT NULL PRIMARY KEY,
  NAMEPOG   VARCHAR(250) NOT NULL,
  PRIZ_138  CHAR(1)
);

-- TYPE_PS: the deal-passport type the document kind belongs to (1 contract, 2 credit), NULL = both.
CREATE TABLE CONFIRM_DOC_NAMES (
  KOD      VARCHAR(5)   NOT NULL PRIMARY KEY,
  NAMED    VARCHAR(500) NOT NULL,
  D_BEGIN  DATETIME,
  D_END    DATETIME,
  TYPE_PS  CHAR(1)
);

CREATE TABLE IZMEN_ZADOL (
  KOD      VARCHAR(2)   NOT NULL PRIMARY KEY,
  NAMEOSN  VARCHAR(250) NOT NULL
);

CREATE TABLE LIBOR (
  KOD    VARCHAR(2)   NOT NULL PRIMARY KEY,
  NAMEL  VARCHAR(100) NOT NULL
);

-- TYPE: 1 contracts, 2 credit agreements, 3 contracts that need no PS (see U_VID_KONTR_SELECT).
CREATE TABLE VID_KONTR (
  KOD      VARCHAR(2)   NOT NULL PRIMARY KEY,
  NAMEVID  VARCHAR(250) NOT NULL,
  TYPE     INT          NOT NULL
);

CREATE TABLE VID_USLUG (
  KOD         VARCHAR(5)   NOT NULL PRIMARY KEY,
  NAME_USLUG  VARCHAR(500) NOT NULL
);

INSERT INTO VALW (KOD, NAMEV, KOD_LAT) VALUES
 ('036', 'Австралийский доллар', 'AUD'),
 ('392', 'Японская иена', 'JPY'),
 ('643', 'Российский рубль', 'RUB'),
 ('756', 'Швейцарский франк', 'CHF'),
 ('826', 'Фунт стерлингов Соединенного королевства', 'GBP'),
 ('840', 'Доллар США', 'USD'),
 ('978', 'Евро', 'EUR');

INSERT INTO VALUTA (KOD, DATEK, KOL, OKURS) VALUES
 ('840', '2023-12-29', 1, 89.6883), ('978', '2023-12-29', 1, 99.1919), ('826', '2023-12-29', 1, 114.1638),
 ('840', '2024-01-09', 1, 90.4890), ('978', '2024-01-09', 1, 99.1738), ('826', '2024-01-09', 1, 115.2370);

INSERT INTO KTAM (KOD, NAMET) VALUES
 ('10000000', 'Федеральная таможенная служба'),
 ('10100000', 'Центральное таможенное управление'),
 ('10129000', 'Московская областная таможня'),
 ('10210000', 'Санкт-Петербургская таможня'),
 ('10702', 'Владивостокская таможня');

INSERT INTO OKSMT (KOD, NAMES, NAMES_FULL) VALUES
 ('036', 'АВСТРАЛИЯ', 'Австралийский Союз'),
 ('156', 'КИТАЙ', 'Китайская Народная Республика'),
 ('276', 'ГЕРМАНИЯ', 'Федеративная Республика Германия'),
 ('643', 'РОССИЯ', 'Российская Федерация'),
 ('826', 'СОЕДИНЕННОЕ КОРОЛЕВСТВО', 'Соединенное Королевство Великобритании и Северной Ирландии'),
 ('840', 'СОЕДИНЕННЫЕ ШТАТЫ', 'Соединенные Штаты Америки');

INSERT INTO BIK (KOD, REGNB, NAMEB, NAMEB_S) VALUES
 ('044525225', '1481', 'ПУБЛИЧНОЕ АКЦИОНЕРНОЕ ОБЩЕСТВО "СБЕРБАНК РОССИИ"', 'ПАО СБЕРБАНК'),
 ('044525187', '1000', 'БАНК ВТБ (ПУБЛИЧНОЕ АКЦИОНЕРНОЕ ОБЩЕСТВО)', 'БАНК ВТБ (ПАО)'),
 ('044525593', '1326', 'АКЦИОНЕРНОЕ ОБЩЕСТВО "АЛЬФА-БАНК"', 'АО "АЛЬФА-БАНК"'),
 ('044030653', '1481', 'СЕВЕРО-ЗАПАДНЫЙ БАНК ПАО СБЕРБАНК', 'СЕВЕРО-ЗАПАДНЫЙ БАНК ПАО СБЕРБАНК');

INSERT INTO SWIFT (KOD, NAMEB, KODS) VALUES
 ('SABRRUMM', 'SBERBANK', '643'),
 ('VTBRRUMM', 'VTB BANK', '643'),
 ('DEUTDEFF', 'DEUTSCHE BANK AG', '276'),
 ('CHASUS33', 'JPMORGAN CHASE BANK, N.A.', '840'),
 ('BKCHCNBJ', 'BANK OF CHINA', '156');

INSERT INTO VIDOP (KOD, NAMEOP, D_BEGIN, D_END, PRIZ_138, PR_USLUG, PR_KONTRAKT, PR_KREDIT) VALUES
 ('10100', 'Расчеты нерезидента в пользу резидента за вывозимые товары', '2004-06-01', NULL, '0', 0, 1, 0),
 ('11100', 'Расчеты резидента в пользу нерезидента за ввозимые товары', '2004-06-01', NULL, '0', 0, 1, 0),
 ('20100', 'Расчеты нерезидента в пользу резидента за выполненные работы, оказанные услуги', '2004-06-01', NULL, '0', 1, 1, 0),
 ('21100', 'Расчеты резидента в пользу нерезидента за выполненные работы, оказанные услуги', '2004-06-01', NULL, '0', 1, 1, 0),
 ('50100', 'Расчеты по кредитному договору, полученному резидентом от нерезидента', '2004-06-01', NULL, '0', 0, 0, 1),
 ('61100', 'Переводы резидентом собственных средств со своего счета на свой счет', '2004-06-01', '2012-09-30', '0', 0, 0, 0),
 ('10010', 'Авансовый платеж нерезидента за вывозимые с территории Российской Федерации товары', '2012-10-01', NULL, '1', 0, 1, 0),
 ('11010', 'Авансовый платеж резидента за ввозимые на территорию Российской Федерации товары', '2012-10-01', NULL, '1', 0, 1, 0),
 ('35010', 'Возврат денежных средств по контракту', '2004-06-01', '2012-09-30', '0', 0, 1, 0),
 ('35020', 'Возврат денежных средств по контракту', '2004-06-01', '2012-09-30', '0', 0, 1, 0),
 ('10800', 'Возврат резидентом нерезиденту денежных средств, полученных за вывозимые товары', '2012-10-01', NULL, '1', 0, 1, 0),
 ('11900', 'Возврат нерезидентом резиденту денежных средств, перечисленных за ввозимые товары', '2012-10-01', NULL, '1', 0, 1, 0),
 ('20800', 'Возврат резидентом нерезиденту денежных средств, полученных за выполненные работы, оказанные услуги', '2012-10-01', NULL, '1', 1, 1, 0),
 ('21900', 'Возврат нерезидентом резиденту денежных средств, перечисленных за выполненные работы, оказанные услуги', '2012-10-01', NULL, '1', 1, 1, 0),
 ('23900', 'Возврат нерезидентом резиденту денежных средств, перечисленных по кодам 23100 - 23300', '2012-10-01', NULL, '1', 0, 1, 0);

INSERT INTO VIDOB (KOD, NAMEO) VALUES
 ('1', 'Залог'),
 ('2', 'Поручительство'),
 ('3', 'Банковская гарантия'),
 ('4', 'Неустойка');

INSERT INTO POGASHEN (KOD, NAMEPOG, PRIZ_138) VALUES
 ('0', 'До востребования', NULL),
 ('1', 'До 30 дней', NULL),
 ('2', 'От 31 до 90 дней', NULL),
 ('3', 'От 91 до 180 дней', NULL),
 ('4', 'От 181 дня до 1 года', NULL),
 ('5', 'Свыше 1 года', NULL);

INSERT INTO CONFIRM_DOC_NAMES (KOD, NAMED, D_BEGIN, D_END, TYPE_PS) VALUES
 ('01_3', 'Таможенная декларация на вывозимые товары', '2004-06-01', NULL, '1'),
 ('02_3', 'Таможенная декларация на ввозимые товары', '2004-06-01', NULL, '1'),
 ('03_3', 'Документы о выполненных резидентом работах, оказанных услугах', '2004-06-01', NULL, '1'),
 ('04_3', 'Документы о выполненных нерезидентом работах, оказанных услугах', '2004-06-01', NULL, '1'),
 ('15_3', 'Документы об исполнении обязательств по кредитному договору', '2004-06-01', NULL, '2');

INSERT INTO IZMEN_ZADOL (KOD, NAMEOSN) VALUES
 ('1', 'Уступка требования'),
 ('2', 'Перевод долга'),
 ('3', 'Прощение долга'),
 ('4', 'Зачет встречных однородных требований');

INSERT INTO LIBOR (KOD, NAMEL) VALUES
 ('1', 'ЛИБОР 1 месяц'),
 ('3', 'ЛИБОР 3 месяца'),
 ('6', 'ЛИБОР 6 месяцев'),
 ('12', 'ЛИБОР 12 месяцев');

INSERT INTO VID_KONTR (KOD, NAMEVID, TYPE) VALUES
 ('1', 'Контракт на экспорт товаров', 1),
 ('2', 'Контракт на импорт товаров', 1),
 ('3', 'Контракт на выполнение работ, оказание услуг резидентом', 1),
 ('4', 'Контракт на выполнение работ, оказание услуг нерезидентом', 1),
 ('5', 'Кредитный договор', 2),
 ('6', 'Договор займа', 2),
 ('9', 'Контракт иного вида', 1),
 ('Z', 'Выплатный договор (без оформления ПС)', 3);

INSERT INTO VID_USLUG (KOD, NAME_USLUG) VALUES
 ('1', 'Транспортные услуги'),
 ('2', 'Строительные работы'),
 ('3', 'Услуги связи'),
 ('4', 'Использование результатов интеллектуальной деятельности'),
 ('5', 'Консультационные услуги');

DELIMITER $$

-- How many rows of table TBL hold VAL in column COL; 0 when that table or column does not exist (yet).
CREATE OR REPLACE PROCEDURE NSI_CODE_USED(IN TBL VARCHAR(64), IN COL VARCHAR(64), IN VAL VARCHAR(20), OUT N INT)
BEGIN
  SET N = 0;
  IF EXISTS (SELECT 1 FROM information_schema.COLUMNS c
             WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = TBL AND c.COLUMN_NAME = COL) THEN
    SET @nsi_sql = CONCAT('SELECT COUNT(*) INTO @nsi_n FROM `', TBL, '` WHERE `', COL, '` = ?');
    SET @nsi_val = VAL;
    PREPARE st FROM @nsi_sql;
    EXECUTE st USING @nsi_val;
    DEALLOCATE PREPARE st;
    SET N = @nsi_n;
  END IF;
END$$

-- ---------------------------------------------------------------- currencies (FrmVALW, FrmVALWD)
CREATE OR REPLACE PROCEDURE U_VALW_SELECT()
BEGIN
  SELECT v.KOD, v.NAMEV, v.KOD_LAT FROM VALW v ORDER BY v.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VALW_SELECT_NAME(IN KOD VARCHAR(3))
BEGIN
  SELECT v.NAMEV FROM VALW v WHERE v.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VALW_SELECT_KODLAT(IN KOD VARCHAR(3))
BEGIN
  SELECT v.KOD_LAT FROM VALW v WHERE v.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VALW_EXISTS(IN KOD VARCHAR(3))
BEGIN
  SELECT COUNT(*) AS COL FROM VALW v WHERE v.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VALW_INSERT(IN KOD VARCHAR(3), IN NAMEV VARCHAR(100), IN KOD_LAT VARCHAR(3), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT INTO VALW (KOD, NAMEV, KOD_LAT) VALUES (KOD, NAMEV, KOD_LAT);
  SELECT 0 AS RC;
END$$

-- 130: the new code already belongs to another currency.
CREATE OR REPLACE PROCEDURE U_VALW_UPDATE(IN KOD VARCHAR(3), IN NAMEV VARCHAR(100), IN KOD_LAT VARCHAR(3),
                                          IN KOD_ORIGINAL VARCHAR(3), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF KOD <> KOD_ORIGINAL AND EXISTS (SELECT 1 FROM VALW v WHERE v.KOD = KOD) THEN
    SELECT 130 AS RC;
  ELSE
    UPDATE VALW v SET v.KOD = KOD, v.NAMEV = NAMEV, v.KOD_LAT = KOD_LAT WHERE v.KOD = KOD_ORIGINAL;
    SELECT 0 AS RC;
  END IF;
END$$

-- 20..70: the code is still used by an account, a deal passport, a payment, a collateral,
-- a confirming-documents certificate, a currency-operations certificate.
CREATE OR REPLACE PROCEDURE U_VALW_DELETE(IN KOD VARCHAR(3), IN RC INT)
BEGIN
  DECLARE N INT DEFAULT 0;
  DECLARE M INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  CALL NSI_CODE_USED('SCHET', 'KODV', KOD, N);
  IF N > 0 THEN SELECT 20 AS RC; ELSE
  CALL NSI_CODE_USED('PS', 'KVALK', KOD, N);
  IF N > 0 THEN SELECT 30 AS RC; ELSE
  CALL NSI_CODE_USED('OPLATA', 'VALP', KOD, N); CALL NSI_CODE_USED('OPLATA', 'VALK', KOD, M);
  IF N + M > 0 THEN SELECT 40 AS RC; ELSE
  CALL NSI_CODE_USED('OBESPECH', 'VALP', KOD, N); CALL NSI_CODE_USED('OBESPECH', 'VALK', KOD, M);
  IF N + M > 0 THEN SELECT 50 AS RC; ELSE
  CALL NSI_CODE_USED('SPR_CONFIRM', 'VALP', KOD, N); CALL NSI_CODE_USED('SPR_CONFIRM', 'VALK', KOD, M);
  IF N + M > 0 THEN SELECT 60 AS RC; ELSE
  CALL NSI_CODE_USED('SPR_VAL_OPR', 'VALP', KOD, N); CALL NSI_CODE_USED('SPR_VAL_OPR', 'VALK', KOD, M);
  IF N + M > 0 THEN SELECT 70 AS RC; ELSE
    DELETE v FROM VALW v WHERE v.KOD = KOD;
    SELECT 0 AS RC;
  END IF; END IF; END IF; END IF; END IF; END IF;
END$$

-- ---------------------------------------------------------------- exchange rates (FrmVALUTA, FrmVALUTAD, loaders)
CREATE OR REPLACE PROCEDURE U_VALUTA_SELECT()
BEGIN
  SELECT v.KOD, v.DATEK, v.KOL, v.OKURS FROM VALUTA v ORDER BY v.KOD, v.DATEK;
END$$

CREATE OR REPLACE PROCEDURE U_VALUTA_SELECT_DISTINCT()
BEGIN
  SELECT DISTINCT v.KOD FROM VALUTA v ORDER BY v.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VALUTA_EXISTS(IN KOD VARCHAR(3), IN DATEK DATETIME)
BEGIN
  SELECT COUNT(*) AS COL FROM VALUTA v WHERE v.KOD = KOD AND v.DATEK = DATEK;
END$$

-- 0 added, 20 the currency is not in VALW, 30 the rate of that day was there and is updated,
-- 40 the rate of that day was there with the same values (nothing to do), 10 error.
CREATE OR REPLACE PROCEDURE U_VALUTA_INSERT(IN KOD VARCHAR(3), IN DATEK DATETIME, IN KOL INT, IN OKURS DECIMAL(19,4), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF NOT EXISTS (SELECT 1 FROM VALW w WHERE w.KOD = KOD) THEN
    SELECT 20 AS RC;
  ELSEIF EXISTS (SELECT 1 FROM VALUTA v WHERE v.KOD = KOD AND v.DATEK = DATEK AND v.KOL = KOL AND v.OKURS = OKURS) THEN
    SELECT 40 AS RC;
  ELSEIF EXISTS (SELECT 1 FROM VALUTA v WHERE v.KOD = KOD AND v.DATEK = DATEK) THEN
    UPDATE VALUTA v SET v.KOL = KOL, v.OKURS = OKURS WHERE v.KOD = KOD AND v.DATEK = DATEK;
    SELECT 30 AS RC;
  ELSE
    INSERT INTO VALUTA (KOD, DATEK, KOL, OKURS) VALUES (KOD, DATEK, KOL, OKURS);
    SELECT 0 AS RC;
  END IF;
END$$

-- 130: the new code and date already hold another rate.
CREATE OR REPLACE PROCEDURE U_VALUTA_UPDATE(IN KOD VARCHAR(3), IN DATEK DATETIME, IN KOL INT, IN OKURS DECIMAL(19,4),
                                            IN KOD_ORIGINAL VARCHAR(3), IN ORIGINAL_DATEK DATETIME, IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF (KOD <> KOD_ORIGINAL OR DATEK <> ORIGINAL_DATEK)
     AND EXISTS (SELECT 1 FROM VALUTA v WHERE v.KOD = KOD AND v.DATEK = DATEK) THEN
    SELECT 130 AS RC;
  ELSE
    UPDATE VALUTA v SET v.KOD = KOD, v.DATEK = DATEK, v.KOL = KOL, v.OKURS = OKURS
     WHERE v.KOD = KOD_ORIGINAL AND v.DATEK = ORIGINAL_DATEK;
    SELECT 0 AS RC;
  END IF;
END$$

CREATE OR REPLACE PROCEDURE U_VALUTA_DELETE(IN KOD VARCHAR(3), IN DATEK DATETIME, IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  DELETE v FROM VALUTA v WHERE v.KOD = KOD AND v.DATEK = DATEK;
  SELECT 0 AS RC;
END$$

-- Collects into NSI_USED the currency codes of column VALCOL and the dates of DATECOL of table TBL, if it exists.
CREATE OR REPLACE PROCEDURE NSI_USED_VAL(IN TBL VARCHAR(64), IN VALCOL VARCHAR(64), IN DATECOL VARCHAR(64))
BEGIN
  IF (SELECT COUNT(*) FROM information_schema.COLUMNS c WHERE c.TABLE_SCHEMA = DATABASE()
        AND c.TABLE_NAME = TBL AND c.COLUMN_NAME IN (VALCOL, DATECOL)) = 2 THEN
    SET @nsi_sql = CONCAT('INSERT INTO NSI_USED SELECT `', VALCOL, '`, `', DATECOL, '` FROM `', TBL,
                          '` WHERE `', VALCOL, '` IS NOT NULL');
    PREPARE st FROM @nsi_sql;
    EXECUTE st;
    DEALLOCATE PREPARE st;
  END IF;
END$$

-- Two result sets: [0] VAL, the currency codes the documents use; [1] MIN_DATE_DOC, MAX_DATE_DOC of those
-- documents (no row when there are none).
CREATE OR REPLACE PROCEDURE U_VALUTA_USED_KOD()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS NSI_USED;
  CREATE TEMPORARY TABLE NSI_USED (VAL VARCHAR(3), D_DOC DATETIME);
  CALL NSI_USED_VAL('OPLATA', 'VALP', 'D_PLAT');
  CALL NSI_USED_VAL('OPLATA', 'VALK', 'D_PLAT');
  CALL NSI_USED_VAL('PS', 'KVALK', 'D_PS');
  CALL NSI_USED_VAL('OBESPECH', 'VALP', 'D_PRED');
  CALL NSI_USED_VAL('SPR_CONFIRM', 'VALP', 'D_DOC');
  CALL NSI_USED_VAL('SPR_CONFIRM', 'VALK', 'D_DOC');
  CALL NSI_USED_VAL('SPR_VAL_OPR', 'VALP', 'D_SPR');
  CALL NSI_USED_VAL('SPR_VAL_OPR', 'VALK', 'D_SPR');
  SELECT DISTINCT u.VAL FROM NSI_USED u ORDER BY u.VAL;
  SELECT MIN(u.D_DOC) AS MIN_DATE_DOC, MAX(u.D_DOC) AS MAX_DATE_DOC FROM NSI_USED u HAVING COUNT(u.D_DOC) > 0;
  DROP TEMPORARY TABLE NSI_USED;
END$$

-- ---------------------------------------------------------------- customs offices (FrmKTAM, FrmKTAMD)
CREATE OR REPLACE PROCEDURE U_KTAM_SELECT()
BEGIN
  SELECT t.KOD, t.NAMET FROM KTAM t ORDER BY t.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_KTAM_EXISTS(IN KOD VARCHAR(8))
BEGIN
  SELECT COUNT(*) AS COL FROM KTAM t WHERE t.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_KTAM_INSERT(IN KOD VARCHAR(8), IN NAMET VARCHAR(250), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT INTO KTAM (KOD, NAMET) VALUES (KOD, NAMET);
  SELECT 0 AS RC;
END$$

CREATE OR REPLACE PROCEDURE U_KTAM_UPDATE(IN KOD VARCHAR(8), IN KOD_ORIGINAL VARCHAR(8), IN NAMET VARCHAR(250), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF KOD <> KOD_ORIGINAL AND EXISTS (SELECT 1 FROM KTAM t WHERE t.KOD = KOD) THEN
    SELECT 130 AS RC;
  ELSE
    UPDATE KTAM t SET t.KOD = KOD, t.NAMET = NAMET WHERE t.KOD = KOD_ORIGINAL;
    SELECT 0 AS RC;
  END IF;
END$$

CREATE OR REPLACE PROCEDURE U_KTAM_DELETE(IN KOD VARCHAR(8), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  DELETE t FROM KTAM t WHERE t.KOD = KOD;
  SELECT 0 AS RC;
END$$

-- ---------------------------------------------------------------- countries (FrmOKSMT, FrmOKSMTD)
CREATE OR REPLACE PROCEDURE U_OKSMT_SELECT()
BEGIN
  SELECT o.KOD, o.NAMES, o.NAMES_FULL FROM OKSMT o ORDER BY o.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_OKSMT_SELECT_NAME(IN KOD VARCHAR(3))
BEGIN
  SELECT o.NAMES FROM OKSMT o WHERE o.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_OKSMT_EXISTS(IN KOD VARCHAR(3))
BEGIN
  SELECT COUNT(*) AS COL FROM OKSMT o WHERE o.KOD = KOD;
END$$

CREATE OR REPLACE PROCEDURE U_OKSMT_INSERT(IN KOD VARCHAR(3), IN NAMES VARCHAR(100), IN NAMES_FULL VARCHAR(250), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT INTO OKSMT (KOD, NAMES, NAMES_FULL) VALUES (KOD, NAMES, NAMES_FULL);
  SELECT 0 AS RC;
END$$

CREATE OR REPLACE PROCEDURE U_OKSMT_UPDATE(IN KOD VARCHAR(3), IN NAMES VARCHAR(100), IN NAMES_FULL VARCHAR(250),
                                           IN KOD_ORIGINAL VARCHAR(3), IN RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF KOD <> KOD_ORIGINAL AND EXISTS (SELECT 1 FROM OKSMT o WHERE o.KOD = KOD) THEN
    SELECT 130 AS RC;
  ELSE
    UPDATE OKSMT o SET o.KOD = KOD, o.NAMES = NAMES, o.NAMES_FULL = NAMES_FULL WHERE o.KOD = KOD_ORIGINAL;
    SELECT 0 AS RC;
  END IF;
END$$

-- 20: a foreign partner, 30: a permission, 40: a payment still uses the country code.
CREATE OR REPLACE PROCEDURE U_OKSMT_DELETE(IN KOD VARCHAR(3), IN RC INT)
BEGIN
  DECLARE N INT DEFAULT 0;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  CALL NSI_CODE_USED('IN_PART', 'KODS', KOD, N);
  IF N > 0 THEN SELECT 20 AS RC; ELSE
  CALL NSI_CODE_USED('RAZRESH', 'KODS', KOD, N);
  IF N > 0 THEN SELECT 30 AS RC; ELSE
  CALL NSI_CODE_USED('OPLATA', 'KODS', KOD, N);
  IF N > 0 THEN SELECT 40 AS RC; ELSE
    DELETE o FROM OKSMT o WHERE o.KOD = KOD;
    SELECT 0 AS RC;
  END IF; END IF; END IF;
END$$

-- ---------------------------------------------------------------- read-only lists
CREATE OR REPLACE PROCEDURE U_BIK_SELECT()
BEGIN
  SELECT b.KOD, b.REGNB, b.NAMEB, b.NAMEB_S FROM BIK b ORDER BY b.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_SWIFT_SELECT()
BEGIN
  SELECT s.KOD, s.NAMEB, s.KODS FROM SWIFT s ORDER BY s.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VIDOP_SELECT_ALL()
BEGIN
  SELECT o.KOD, o.NAMEOP, o.D_BEGIN, o.D_END FROM VIDOP o ORDER BY o.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VIDOB_SELECT()
BEGIN
  SELECT o.KOD, o.NAMEO FROM VIDOB o ORDER BY o.KOD;
END$$

-- PRIZ_138 NULL or '2': every code; '0'/'1': the codes of that instruction and the common ones.
CREATE OR REPLACE PROCEDURE U_POGASHEN_SELECT(IN PRIZ_138 CHAR(1))
BEGIN
  SELECT p.KOD, p.NAMEPOG FROM POGASHEN p
   WHERE PRIZ_138 IS NULL OR PRIZ_138 = '2' OR p.PRIZ_138 IS NULL OR p.PRIZ_138 = PRIZ_138
   ORDER BY p.KOD;
END$$

-- D_SPR: only the kinds in force on that date; TYPE_PS: only that passport type's kinds (NULL: all).
CREATE OR REPLACE PROCEDURE U_CONFIRM_DOC_NAMES_SELECT(IN D_SPR DATETIME, IN TYPE_PS CHAR(1))
BEGIN
  SELECT c.KOD, c.NAMED, c.D_BEGIN, c.D_END FROM CONFIRM_DOC_NAMES c
   WHERE (D_SPR IS NULL OR ((c.D_BEGIN IS NULL OR c.D_BEGIN <= D_SPR) AND (c.D_END IS NULL OR c.D_END >= D_SPR)))
     AND (TYPE_PS IS NULL OR c.TYPE_PS IS NULL OR c.TYPE_PS = TYPE_PS)
   ORDER BY c.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_IZMEN_ZADOL_SELECT()
BEGIN
  SELECT i.KOD, i.NAMEOSN FROM IZMEN_ZADOL i ORDER BY i.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_LIBOR_SELECT()
BEGIN
  SELECT l.KOD, l.NAMEL FROM LIBOR l ORDER BY CAST(l.KOD AS UNSIGNED);
END$$

-- TYPE 0 or NULL: the kinds a PS is drawn up for (contracts and credit agreements); 1 contracts; 2 credit
-- agreements; 3 every kind (the contract list); 4 contracts with the kinds needing no PS (type 3 rows, e.g. 'Z').
CREATE OR REPLACE PROCEDURE U_VID_KONTR_SELECT(IN TYPE INT)
BEGIN
  SELECT k.KOD, k.NAMEVID FROM VID_KONTR k
   WHERE CASE IFNULL(TYPE, 0) WHEN 0 THEN k.TYPE IN (1, 2) WHEN 3 THEN TRUE WHEN 4 THEN k.TYPE IN (1, 3) ELSE k.TYPE = TYPE END
   ORDER BY k.KOD;
END$$

CREATE OR REPLACE PROCEDURE U_VID_USLUG_SELECT()
BEGIN
  SELECT u.KOD, u.NAME_USLUG FROM VID_USLUG u ORDER BY u.KOD;
END$$

DELIMITER ;
