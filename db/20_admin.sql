-- ADMIN (001_ADMIN): access types (menu-permission profiles of the main program) and the procedures ADMIN.exe
-- calls on users (U_USERS, U_USERS_RESIDENTS, U_ACCESS_LOG: db/00_base.sql) and participants (RESIDENTS:
-- db/10_tuner.sql). Each procedure is written from its callers: parameters as they name them (p_ + the name),
-- columns as they read them, and RC (a column of the returned row) with the codes they test.
-- MariaDB SQL, loaded into database VK by scripts/services.sh.

-- The items of the main program's menu (FrmMain): PARAM_NAME is the name of the field "_" & PARAM_NAME that the
-- main program disables (AccessType.VK_Tuner_MainMenu); PARAM_TYPE 0 = menu, 1 = document objects.
CREATE TABLE ACCESS_PARAMS (
  PARAM_ID        INT NOT NULL PRIMARY KEY,
  PARAM_NAME      VARCHAR(100) NOT NULL,
  PARAM_NOTES     VARCHAR(255) NOT NULL,
  PARENT_PARAM_ID INT NULL,
  PARAM_TYPE      INT NOT NULL DEFAULT 0
);

CREATE TABLE ACCESS_TYPES (
  TYPE_ID    INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  TYPE_NOTES VARCHAR(500) NOT NULL
);

-- The items an access type withholds (the top-most unchecked nodes of ADMIN's tree).
CREATE TABLE ACCESS_TYPES_PARAMS (
  TYPE_ID  INT NOT NULL,
  PARAM_ID INT NOT NULL,
  PRIMARY KEY (TYPE_ID, PARAM_ID)
);

CREATE TABLE ACCESS_TYPES_USERS (
  USER_ID VARCHAR(30) NOT NULL PRIMARY KEY,
  TYPE_ID INT NOT NULL
);

-- A 0/1 value the programs read as a bit (Boolean): TINYINT(1) reaches them as Boolean.
CREATE FUNCTION U_BIT(b INT) RETURNS TINYINT(1) DETERMINISTIC RETURN IF(b, 1, 0);

DELIMITER $$

-- ---- users (FrmChange, FrmSQLServerAccess) ----

CREATE PROCEDURE U_USERS_SELECT()
BEGIN
  SELECT USER_ID FROM U_USERS ORDER BY USER_ID;
END$$

CREATE PROCEDURE U_USERS_SELECT_BY_ID(IN p_USER_ID VARCHAR(30))
BEGIN
  SELECT `NAME`, USER_PW, `ROLE`, BLK_FLAG, SQL_UNAME, SQL_PW FROM U_USERS WHERE USER_ID = p_USER_ID;
END$$

-- RC: 0 added, 30 the user exists, 10 error, 100 the journal entry failed.
CREATE PROCEDURE U_USERS_INSERT(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30), IN p_USER_PW VARCHAR(30),
  IN p_ROLE VARCHAR(10), IN p_NAME VARCHAR(30), IN p_BLK_FLAG CHAR(1), IN p_EVENT_NAME VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF EXISTS (SELECT 1 FROM U_USERS WHERE USER_ID = p_USER_ID) THEN
    SELECT 30 AS RC;
  ELSE
    INSERT INTO U_USERS (USER_ID, USER_PW, `ROLE`, `NAME`, BLK_FLAG)
      VALUES (p_USER_ID, IFNULL(p_USER_PW, ''), p_ROLE, p_NAME, p_BLK_FLAG);
    CALL U_USERS_LOG(p_USER_LOGIN_ID, p_USER_ID, p_EVENT_NAME, NULL);
  END IF;
END$$

-- RC: 0 changed, 15 no such user, 30 no unblocked ADMIN would be left, 10 error, 100 the journal entry failed.
CREATE PROCEDURE U_USERS_UPDATE(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30), IN p_USER_PW VARCHAR(30),
  IN p_ROLE VARCHAR(10), IN p_NAME VARCHAR(30), IN p_BLK_FLAG CHAR(1), IN p_EVENT_NAME VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF NOT EXISTS (SELECT 1 FROM U_USERS WHERE USER_ID = p_USER_ID) THEN
    SELECT 15 AS RC;
  ELSEIF (p_ROLE <> 'ADMIN' OR p_BLK_FLAG IS NOT NULL)
     AND NOT EXISTS (SELECT 1 FROM U_USERS WHERE USER_ID <> p_USER_ID AND `ROLE` = 'ADMIN' AND BLK_FLAG IS NULL) THEN
    SELECT 30 AS RC;
  ELSE
    UPDATE U_USERS SET USER_PW = IFNULL(p_USER_PW, ''), `ROLE` = p_ROLE, `NAME` = p_NAME, BLK_FLAG = p_BLK_FLAG
     WHERE USER_ID = p_USER_ID;
    CALL U_USERS_LOG(p_USER_LOGIN_ID, p_USER_ID, p_EVENT_NAME, NULL);
  END IF;
END$$

-- Maps the user to a SQL login. Every SQL login is a MariaDB user (the SQL Server stand-in connects as it), so the
-- login is made here (or given this password), with the rights of the other per-user logins on this database.
-- RC: 0 done, 10 no such user or error, 100 the journal entry failed.
CREATE PROCEDURE U_USERS_UPDATE_SQL_ACCESS(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30),
  IN p_SQL_UNAME VARCHAR(30), IN p_SQL_PW VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  IF NOT EXISTS (SELECT 1 FROM U_USERS WHERE USER_ID = p_USER_ID) THEN
    SELECT 10 AS RC;
  ELSE
    UPDATE U_USERS SET SQL_UNAME = p_SQL_UNAME, SQL_PW = p_SQL_PW WHERE USER_ID = p_USER_ID;
    SET @U_SQL = CONCAT('CREATE USER IF NOT EXISTS ', QUOTE(p_SQL_UNAME), '@''%'' IDENTIFIED BY ', QUOTE(p_SQL_PW));
    PREPARE st FROM @U_SQL; EXECUTE st; DEALLOCATE PREPARE st;
    SET @U_SQL = CONCAT('ALTER USER ', QUOTE(p_SQL_UNAME), '@''%'' IDENTIFIED BY ', QUOTE(p_SQL_PW));
    PREPARE st FROM @U_SQL; EXECUTE st; DEALLOCATE PREPARE st;
    SET @U_SQL = CONCAT('GRANT ALL PRIVILEGES ON `', DATABASE(), '`.* TO ', QUOTE(p_SQL_UNAME), '@''%''');
    PREPARE st FROM @U_SQL; EXECUTE st; DEALLOCATE PREPARE st;
    CALL U_USERS_LOG(p_USER_LOGIN_ID, p_USER_ID, 'EDIT_SQL_ACCESS', p_SQL_UNAME);
  END IF;
END$$

-- The journal entry of a change made by an administrator, then the RC row: 0, or 100 when the entry failed.
CREATE PROCEDURE U_USERS_LOG(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30), IN p_EVENT_NAME VARCHAR(30), IN p_NOTES VARCHAR(250))
BEGIN
  DECLARE rc INT DEFAULT 0;
  BEGIN
    DECLARE CONTINUE HANDLER FOR SQLEXCEPTION SET rc = 100;
    INSERT INTO U_ACCESS_LOG (EVENT_TIME, USER_LOGIN_ID, USER_ID, EVENT_NAME, NOTES)
      VALUES (NOW(), p_USER_LOGIN_ID, p_USER_ID, p_EVENT_NAME, p_NOTES);
  END;
  SELECT rc AS RC;
END$$

-- ---- the participants a USER or AUDIT user may see (FrmChange's grid, read by position: FLAG_ACCESS first) ----

CREATE PROCEDURE U_USERS_RESIDENTS_SELECT(IN p_USER_ID VARCHAR(30))
BEGIN
  SELECT U_BIT(EXISTS (SELECT 1 FROM U_USERS_RESIDENTS ur WHERE ur.USER_ID = p_USER_ID AND ur.RESIDENT_ID = r.RESIDENT_ID)) AS FLAG_ACCESS,
         r.RESIDENT_ID, r.NAMER, r.INN, r.NAMER_S
    FROM RESIDENTS r ORDER BY r.NAMER;
END$$

-- RC: 0, 10 error.
CREATE PROCEDURE U_USERS_RESIDENTS_INSERT(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30), IN p_RESIDENT_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT IGNORE INTO U_USERS_RESIDENTS (USER_ID, RESIDENT_ID) VALUES (p_USER_ID, p_RESIDENT_ID);
  SELECT 0 AS RC;
END$$

-- Every participant of the user. RC: 0, 10 error.
CREATE PROCEDURE U_USERS_RESIDENTS_DELETE(IN p_USER_LOGIN_ID VARCHAR(30), IN p_USER_ID VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  DELETE FROM U_USERS_RESIDENTS WHERE USER_ID = p_USER_ID;
  SELECT 0 AS RC;
END$$

-- ---- access types (FrmAccessTypeTuner, FrmAccessTypeEdit, AccessType) ----

CREATE PROCEDURE U_ACCESS_PARAMS_SELECT()
BEGIN
  SELECT PARAM_ID, PARAM_NAME, PARAM_NOTES, PARENT_PARAM_ID, PARAM_TYPE FROM ACCESS_PARAMS ORDER BY PARAM_ID;
END$$

-- p_TYPE_ID NULL: every type.
CREATE PROCEDURE U_ACCESS_TYPES_SELECT(IN p_TYPE_ID INT)
BEGIN
  SELECT TYPE_ID, TYPE_NOTES FROM ACCESS_TYPES WHERE p_TYPE_ID IS NULL OR TYPE_ID = p_TYPE_ID ORDER BY TYPE_ID;
END$$

-- RC: 0 the name is free, 40 a type has it.
CREATE PROCEDURE U_ACCESS_TYPES_CHECK_NOTES(IN p_TYPE_NOTES VARCHAR(500), IN p_RC INT)
BEGIN
  SELECT IF(EXISTS (SELECT 1 FROM ACCESS_TYPES WHERE TYPE_NOTES = TRIM(p_TYPE_NOTES)), 40, 0) AS RC;
END$$

-- RC 0 and the new TYPE_ID; 40 the name exists, 10 error (TYPE_ID 0 then: the caller reads it before RC).
CREATE PROCEDURE U_ACCESS_TYPES_INSERT(IN p_TYPE_NOTES VARCHAR(500), IN p_TYPE_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC, 0 AS TYPE_ID;
  IF EXISTS (SELECT 1 FROM ACCESS_TYPES WHERE TYPE_NOTES = TRIM(p_TYPE_NOTES)) THEN
    SELECT 40 AS RC, 0 AS TYPE_ID;
  ELSE
    INSERT INTO ACCESS_TYPES (TYPE_NOTES) VALUES (TRIM(p_TYPE_NOTES));
    SELECT 0 AS RC, LAST_INSERT_ID() AS TYPE_ID;
  END IF;
END$$

-- RC: 0 renamed, 60 no such type, 40 another type has the name, 20 error.
CREATE PROCEDURE U_ACCESS_TYPES_UPDATE(IN p_TYPE_ID INT, IN p_TYPE_NOTES VARCHAR(500), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 20 AS RC;
  IF NOT EXISTS (SELECT 1 FROM ACCESS_TYPES WHERE TYPE_ID = p_TYPE_ID) THEN
    SELECT 60 AS RC;
  ELSEIF EXISTS (SELECT 1 FROM ACCESS_TYPES WHERE TYPE_NOTES = TRIM(p_TYPE_NOTES) AND TYPE_ID <> p_TYPE_ID) THEN
    SELECT 40 AS RC;
  ELSE
    UPDATE ACCESS_TYPES SET TYPE_NOTES = TRIM(p_TYPE_NOTES) WHERE TYPE_ID = p_TYPE_ID;
    SELECT 0 AS RC;
  END IF;
END$$

-- p_TYPE_DEL 1: RC 50 while the type is assigned to users; 0: deleted with its assignments. RC 30 error.
CREATE PROCEDURE U_ACCESS_TYPES_DELETE(IN p_TYPE_ID INT, IN p_TYPE_DEL INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 30 AS RC;
  IF IFNULL(p_TYPE_DEL, 1) <> 0 AND EXISTS (SELECT 1 FROM ACCESS_TYPES_USERS WHERE TYPE_ID = p_TYPE_ID) THEN
    SELECT 50 AS RC;
  ELSE
    DELETE FROM ACCESS_TYPES_USERS WHERE TYPE_ID = p_TYPE_ID;
    DELETE FROM ACCESS_TYPES_PARAMS WHERE TYPE_ID = p_TYPE_ID;
    DELETE FROM ACCESS_TYPES WHERE TYPE_ID = p_TYPE_ID;
    SELECT 0 AS RC;
  END IF;
END$$

CREATE PROCEDURE U_ACCESS_TYPES_PARAMS_SELECT(IN p_TYPE_ID INT)
BEGIN
  SELECT tp.PARAM_ID, p.PARAM_TYPE FROM ACCESS_TYPES_PARAMS tp JOIN ACCESS_PARAMS p ON p.PARAM_ID = tp.PARAM_ID
   WHERE tp.TYPE_ID = p_TYPE_ID ORDER BY tp.PARAM_ID;
END$$

-- The same pair may come again (the caller re-inserts what it still withholds): RC 0. 10 error.
CREATE PROCEDURE U_ACCESS_TYPES_PARAMS_INSERT(IN p_TYPE_ID INT, IN p_PARAM_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT IGNORE INTO ACCESS_TYPES_PARAMS (TYPE_ID, PARAM_ID) VALUES (p_TYPE_ID, p_PARAM_ID);
  SELECT 0 AS RC;
END$$

-- p_PARAM_ID NULL: every item of the type. RC: 0, 30 error.
CREATE PROCEDURE U_ACCESS_TYPES_PARAMS_DELETE(IN p_TYPE_ID INT, IN p_PARAM_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 30 AS RC;
  DELETE FROM ACCESS_TYPES_PARAMS WHERE TYPE_ID = p_TYPE_ID AND (p_PARAM_ID IS NULL OR PARAM_ID = p_PARAM_ID);
  SELECT 0 AS RC;
END$$

-- p_PARAMS_LIST: the items the type is to withhold, ascending, each followed by "," ('' for none).
-- RC 40 and the TYPE_NOTES of another type that withholds exactly these; else RC 0.
CREATE PROCEDURE U_ACCESS_TYPES_PARAMS_CHECK(IN p_TYPE_ID INT, IN p_PARAMS_LIST VARCHAR(4000), IN p_TYPE_NOTES VARCHAR(500), IN p_RC INT)
BEGIN
  SET p_TYPE_NOTES = (SELECT t.TYPE_NOTES FROM ACCESS_TYPES t
    WHERE t.TYPE_ID <> IFNULL(p_TYPE_ID, 0)
      AND IFNULL(p_PARAMS_LIST, '') = IFNULL((SELECT CONCAT(GROUP_CONCAT(tp.PARAM_ID ORDER BY tp.PARAM_ID SEPARATOR ','), ',')
                                               FROM ACCESS_TYPES_PARAMS tp WHERE tp.TYPE_ID = t.TYPE_ID), '')
    ORDER BY t.TYPE_ID LIMIT 1);
  SELECT IF(p_TYPE_NOTES IS NULL, 0, 40) AS RC, p_TYPE_NOTES AS TYPE_NOTES;
END$$

-- ---- the access types of users (FrmAccessTypeTuner, tab "Пользователи"; UsersAccessTypes) ----

CREATE PROCEDURE U_ACCESS_TYPES_USERS_SELECT()
BEGIN
  SELECT U_BIT(0) AS MARK, u.USER_ID, tu.TYPE_ID, u.`NAME`,
         CASE u.`ROLE` WHEN 'ADMIN' THEN 'Администратор Пользователей' WHEN 'USER' THEN 'Пользователь'
              WHEN 'AUDIT' THEN 'Пользователь (только просмотр)' ELSE u.`ROLE` END AS `ROLE`, t.TYPE_NOTES
    FROM U_USERS u LEFT JOIN ACCESS_TYPES_USERS tu ON tu.USER_ID = u.USER_ID LEFT JOIN ACCESS_TYPES t ON t.TYPE_ID = tu.TYPE_ID
   ORDER BY u.USER_ID;
END$$

-- Assigns the type, or changes the type the user has. RC: 0, 10 error.
CREATE PROCEDURE U_ACCESS_TYPES_USERS_INSERT(IN p_USER_ID VARCHAR(30), IN p_TYPE_ID INT, IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 10 AS RC;
  INSERT INTO ACCESS_TYPES_USERS (USER_ID, TYPE_ID) VALUES (p_USER_ID, p_TYPE_ID) ON DUPLICATE KEY UPDATE TYPE_ID = p_TYPE_ID;
  SELECT 0 AS RC;
END$$

-- RC: 0, 30 error.
CREATE PROCEDURE U_ACCESS_TYPES_USERS_DELETE(IN p_USER_ID VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION SELECT 30 AS RC;
  DELETE FROM ACCESS_TYPES_USERS WHERE USER_ID = p_USER_ID;
  SELECT 0 AS RC;
END$$

-- What the access type of the main program's user withholds (VELVATIX AccessType.ReadAccessTypesParams).
CREATE PROCEDURE U_ACCESS_TYPES_PARAMS_SELECT_BY_USER_ID(IN p_USER_ID VARCHAR(30))
BEGIN
  SELECT p.PARAM_NAME, p.PARAM_TYPE FROM ACCESS_TYPES_USERS tu
    JOIN ACCESS_TYPES_PARAMS tp ON tp.TYPE_ID = tu.TYPE_ID JOIN ACCESS_PARAMS p ON p.PARAM_ID = tp.PARAM_ID
   WHERE tu.USER_ID = p_USER_ID;
END$$

DELIMITER ;

INSERT INTO ACCESS_PARAMS (PARAM_ID, PARAM_NAME, PARAM_NOTES, PARENT_PARAM_ID, PARAM_TYPE) VALUES
(1, 'MnuRekvizits', 'Реквизиты', NULL, 0),
(2, 'MnuBanks', 'Уполномоченные Банки', 1, 0),
(3, 'MnuUpolnom', 'Уполномоченные лица Участника ВЭД', 1, 0),
(4, 'MnuAccounts', 'Счета Участника ВЭД', 1, 0),
(5, 'MnuIN_PART', 'Иностранные контрагенты', 1, 0),
(6, 'MnuIN_PART_BANKS', 'Банки Иностранных контрагентов', 1, 0),
(7, 'MnuExit_old', 'Выход', 1, 0),
(8, 'MnuDocuments', 'Документы', NULL, 0),
(9, 'MnuDOGOVOR', 'Договоры', 8, 0),
(10, 'MnuPS', 'Паспорта сделок', 8, 0),
(11, 'MnuOplata', 'Платежи', 8, 0),
(12, 'MnuPD', 'Подтверждающие документы', 8, 0),
(13, 'MnuAllInform', 'Справки', 8, 0),
(14, 'MnuInfoPayment', 'Справки о валютных операциях', 13, 0),
(15, 'MnuSPR_CONFIRM', 'Справки о подтверждающих документах', 13, 0),
(16, 'MnuReceiptCurrency', 'Справки о поступлении валюты РФ', 13, 0),
(17, 'MnuVBK_Contracts', 'Ведомость банковского контроля (контракты)', 8, 0),
(18, 'MnuVBK_Contracts_Print', 'Просмотр и Печать ВБК (контракты)', 17, 0),
(19, 'MnuOBESPECH', 'Обеспечение исполнения обязательств (Раздел IV ВБК по форме 258-П)', 17, 0),
(20, 'MenuKREDIT', 'Предоставленный кредит в виде предварительной оплаты или отсрочки платежа (Раздел VI ВБК по форме 258-П)', 17, 0),
(21, 'MnuVBK_Kredits', 'Ведомость банковского контроля (кредитные договоры)', 8, 0),
(22, 'MnuVBK_Kredits_Print', 'Просмотр и Печать ВБК (кредитные договоры)', 21, 0),
(23, 'MnuISPOLNEN', 'Исполнение обязательств иным способом (Раздел III ВБК по форме 117-И)', 21, 0),
(24, 'MnuGraficFiles', 'Графические образы документов', 8, 0),
(25, 'MnuRep', 'Отчёты', NULL, 0),
(26, 'MnuRep_ListBanks', 'Список Уполномоченных Банков', 25, 0),
(27, 'MnuRep_ListSchet', 'Список Счетов Участников ВЭД', 25, 0),
(28, 'MnuRep_ListIn_Partner', 'Список Иностранных контрагентов', 25, 0),
(29, 'MnuRep_ListPS', 'Список Паспортов сделок', 25, 0),
(30, 'MnuRep_ListOplata', 'Список Платежей', 25, 0),
(31, 'MnuRep_ListOplata2', 'Список Платежей (дополнительная форма)', 25, 0),
(32, 'MnuRep_CONFIRM_DOC', 'Список Подтверждающих документов', 25, 0),
(33, 'MnuRep_SPR_VAL_OPR', 'Список Справок о валютных операциях', 25, 0),
(34, 'MnuRep_CONFIRM_SPR', 'Список Справок о подтверждающих документах', 25, 0),
(35, 'MnuRep_RUB_SPR', 'Список Справок о поступлении валюты РФ', 25, 0),
(36, 'MnuRep_END_RAZRESH', 'Список ПС, у которых закончился срок действия разрешения', 25, 0),
(37, 'MnuRep_SRP_CONFIRM_DOUBLE', 'Список Подтверждающих документов по ПС, введённых более одного раза', 25, 0),
(38, 'MnuRep_SRP_CONFIRM_DOUBLE_GTD', 'Список ГТД по ПС, введённых более одного раза', 25, 0),
(39, 'MnuRep_PS_SALDO', 'Сальдо расчётов по ПС (контракты)', 25, 0),
(40, 'MnuRep_PS_SALDO_2', 'Сальдо расчётов по ПС (контракты) (дополнительная форма)', 25, 0),
(41, 'MnuRep_PS_ZADOL', 'Задолженность по основному долгу по ПС (кредитные договоры)', 25, 0),
(42, 'MnuRep_PS_REPORT', 'Основная информация по ПС', 25, 0),
(43, 'MnuRep_DOGOVOR_SALDO', 'Сальдо расчётов по Договорам (контракты)', 25, 0),
(44, 'MnuRep_DOGOVOR_SALDO_2', 'Сальдо расчётов по Договорам (контракты) (дополнительная форма)', 25, 0),
(45, 'MnuRep_DOGOVOR_ZADOL', 'Задолженность по основному долгу по Договорам (кредитные договоры)', 25, 0),
(46, 'MnuRep_DOGOVOR_OBOROT_CONTRAKT', 'Расчёт оборотов по Договорам (контракты)', 25, 0),
(47, 'MnuRep_DOGOVOR_OBOROT_CREDIT', 'Расчёт оборотов по Договорам (кредитные договоры)', 25, 0),
(48, 'MnuRep_DOGOVOR_REPORT', 'Основная информация по Договору', 25, 0),
(49, 'MnuLR', 'Список дел', NULL, 0),
(50, 'MnuLRPS_D_END_WARNING', 'Список ПС с истекающей датой завершения исполнения обязательств', 49, 0),
(51, 'MnuLRPS_TO_CLOSE', 'Список действующих ПС с истекшей датой завершения исполнения обязательств', 49, 0),
(52, 'MnuLRPS_TO_CLOSE_2557U', 'Список ПС, рекомендуемых к закрытию (по 138-И пункт 5.2)', 49, 0),
(53, 'MnuLRPS_TO_PEREOF', 'Список ПС, рекомендуемых к переоформлению (предупреждение нарушения 138-И пункт 8.4)', 49, 0),
(54, 'MnuLRWarn', 'Предупреждения о возможных нарушениях актов валютного законодательства', 49, 0),
(55, 'MnuLRViol', 'Нарушения актов валютного законодательства', 49, 0),
(56, 'MnuLRContractSrok_DOG', 'Контроль контрактных сроков по Договорам (контракты)', 49, 0),
(57, 'MnuLRContractSrok', 'Контроль контрактных сроков по ПС', 49, 0),
(58, 'MnuLRContractSrok_OPLATA', 'Контроль контрактных сроков по авансовым Платежам', 49, 0),
(59, 'MnuLRRaspred', 'Контроль распределения', 49, 0),
(60, 'MnuLRD_OZHID', 'Контроль ожидаемых сроков (по распределению)', 49, 0),
(61, 'MnuOb', 'Обмен с АСВКБ', NULL, 0),
(62, 'MnuOb_Load', 'Приём информации из Банка', 61, 0),
(63, 'MnuOb_Stat', 'Сводная статистика: АСВКБ - ВК УВЭД', 61, 0),
(64, 'MnuOb_Unload', 'Передача информации в Банк', 61, 0),
(65, 'MnuOb_JournalUnload', 'Журнал передачи информации в Банк', 61, 0),
(66, 'MnuOb_ResultUnload', 'Регистрация результатов приёма информации в Банке', 61, 0),
(67, 'MnuOb_print', 'печать', 61, 0),
(68, 'MnuServis', 'Сервис', NULL, 0),
(69, 'MnuSS', 'Глобальный поиск', 68, 0),
(70, 'MnuSSDOGOVOR', 'Договора', 69, 0),
(71, 'MnuSSPS', 'Паспорта сделки', 69, 0),
(72, 'MnuSSSpr_Confirm', 'Подтверждающего документа', 69, 0),
(73, 'MnuStreamPrint_CurPS', 'Потоковая печать документов по текущему ПС', 68, 0),
(74, 'MnuStreamPrintDoc', 'Потоковая печать ПС и ВБК', 68, 0),
(75, 'MnuStreamPrintSPR_CONFIRM', 'Потоковая печать Справок о ПД', 68, 0),
(76, 'MnuRaspredAll', 'Массовое распределение', 68, 0),
(77, 'MnuRaspredAll_Raspred', 'Массовое распределение ПД на Платежи', 76, 0),
(78, 'MnuRaspredAll_CancelRaspred', 'Массовая отмена распределения ПД на Платежи', 76, 0),
(79, 'MnuSystemCalendar', 'Календарь системы', 68, 0),
(80, 'MnuCalcDate', 'Расчёт дат', 68, 0),
(81, 'MnuTuning', 'Настройка', 68, 0),
(82, 'MnuPrintSignPS', 'Печать подписей в ПС', 81, 0),
(83, 'MnuPrintSignPSYes', 'Печатать', 82, 0),
(84, 'MnuPrintSignPSNo', 'Не печатать', 82, 0),
(85, 'MnuPrintGr31PS', 'Печать графы 1 раздела 3 ПС', 81, 0),
(86, 'MnuPrintGr31PS_N_KONTR', 'Печатать Номер Договора', 85, 0),
(87, 'MnuPrintGr31PS_N_DOPSOGL', 'Печатать Номер доп.соглашения', 85, 0),
(88, 'MnuPrintPS', 'Выбор формы печати ПС, оформленных до 01.11.2006 г.', 81, 0),
(89, 'MnuPrintPS1713', 'По форме Инструкции 117-И с учетом Указания 1713-У', 88, 0),
(90, 'MnuPrintPS117', 'По форме Инструкции 117-И', 88, 0),
(91, 'MnuPrintSignVBK', 'Печать подписей в ВБК', 81, 0),
(92, 'MnuPrintSignVBKYes', 'Печатать', 91, 0),
(93, 'MnuPrintSignVBKNo', 'Не печатать', 91, 0),
(94, 'MnuPrintSignVBKConfirm', 'Подтверждать', 91, 0),
(95, 'MnuPrintGr31VBK', 'Печать графы 3.1 Раздела I ВБК во всех изменениях сведений о Договоре', 81, 0),
(96, 'MnuPrintGr31VBK_N_KONTR', 'Печатать Номер Договора', 95, 0),
(97, 'MnuPrintGr31VBK_N_DOPSOGL', 'Печатать Номер доп.соглашения', 95, 0),
(98, 'MnuPrintKolontitul', 'Печать колонтитула в ВБК', 81, 0),
(99, 'MnuPrintSignSPR_VO', 'Печать подписей в Справках о валютных операциях', 81, 0),
(100, 'MnuPrintSignSPR_VO_Yes', 'Печатать', 99, 0),
(101, 'MnuPrintSignSPR_VO_No', 'Не печатать', 99, 0),
(102, 'MnuPrintSignSPR_PD', 'Печать подписей в Справках о подтверждающих документах', 81, 0),
(103, 'MnuPrintSignSPR_PD_Yes', 'Печатать', 102, 0),
(104, 'MnuPrintSignSPR_PD_No', 'Не печатать', 102, 0),
(105, 'MnuPrintSignSPR_PVRF', 'Печать подписей в Справках о поступлении валюты РФ', 81, 0),
(106, 'MnuPrintSignSPR_PVRF_Yes', 'Печатать', 105, 0),
(107, 'MnuPrintSignSPR_PVRF_No', 'Не печатать', 105, 0),
(108, 'MnuPrintBankInfoSPR_VO', 'Печать раздела "Информация банка" в Справках о валютных операциях', 81, 0),
(109, 'MnuPrintBankInfoSPR_VO_Yes', 'Печатать', 108, 0),
(110, 'MnuPrintBankInfoSPR_VO_No', 'Не печатать', 108, 0),
(111, 'MnuPrintBankInfoSPR_PD', 'Печать раздела "Информация банка" в Справках о подтверждающих документах', 81, 0),
(112, 'MnuPrintBankInfoSPR_PD_Yes', 'Печатать', 111, 0),
(113, 'MnuPrintBankInfoSPR_PD_No', 'Не печатать', 111, 0),
(114, 'MnuColorTuning', 'Цветовая поддержка', 81, 0),
(115, 'MnuColorTunningOn', 'Включить', 114, 0),
(116, 'MnuColorTunningOff', 'Отключить', 114, 0),
(117, 'MnuClearTuning', 'Очистка полей форм ввода', 81, 0),
(118, 'MnuTunerVIDOP', 'Отображение кода вида работ, услуг и т.д. из ПС или Договора в Платеже', 81, 0),
(119, 'MnuTunerVIDOPForKontrakt', 'Коды ВО, используемые в Платежах (контракты)', 81, 0),
(120, 'MnuTunerVIDOPForKredit', 'Коды ВО, используемые в Платежах (кредитные договоры)', 81, 0),
(121, 'MnuTunerVIDOPForOborot', 'Коды ВО, используемые при расчёте оборотов по Договорам (контракты)', 81, 0),
(122, 'MnuTunerVIDOPForOborotCredit', 'Коды ВО, используемые при расчёте оборотов по Договорам (кредитные договоры)', 81, 0),
(123, 'MnuAutoWarn', 'Автоматический контроль истечения контрольных сроков', 81, 0),
(124, 'MnuAutoWarnOn', 'Включить', 123, 0),
(125, 'MnuAutoWarnOff', 'Отключить', 123, 0),
(126, 'MnuAutoWarnDZIO', 'Автоматический контроль истечения даты завершения исполнения обязательств', 81, 0),
(127, 'MnuAutoWarnDZIOOn', 'Включить', 126, 0),
(128, 'MnuAutoWarnDZIOOff', 'Отключить', 126, 0),
(129, 'MnuAutoWarnPS_TO_PEREOF', 'Автоматический контроль наличия ПС, рекомендуемых к переоформлению', 81, 0),
(130, 'MnuAutoWarnPS_TO_PEREOFOn', 'Включить', 129, 0),
(131, 'MnuAutoWarnPS_TO_PEREOFOff', 'Отключить', 129, 0),
(132, 'MnuTunerWarn', 'Предупреждение об истечении контрольных сроков', 81, 0),
(133, 'MnuTunerWarn5', 'за  5 дней', 132, 0),
(134, 'MnuTunerWarn10', 'за 10 дней', 132, 0),
(135, 'MnuTunerWarn15', 'за 15 дней', 132, 0),
(136, 'MnuTunerWarnDZIO', 'Предупреждение об истечении даты завершения исполнения обязательств', 81, 0),
(137, 'MnuTunerWarnDZIO15', 'за  15 дней', 136, 0),
(138, 'MnuTunerWarnDZIO30', 'за  30 дней', 136, 0),
(139, 'MnuTunerWarnDZIO45', 'за  45 дней', 136, 0),
(140, 'MnuTunerWarnDZIO60', 'за  60 дней', 136, 0),
(141, 'MnuTunerShowDB', 'Отображение информации о Базе данных и Пользователе', 81, 0),
(142, 'MnuTunerShowDB_Yes', 'отображать', 141, 0),
(143, 'MnuTunerShowDB_No', 'не отображать', 141, 0),
(144, 'MnuZagr', 'Загрузка', 68, 0),
(145, 'MnuZagrFormatCB', 'Загрузка информации из XML-файлов ВБК формата ЦБ РФ', 144, 0),
(146, 'MnuZagrFormatVK', 'Загрузка информации из XML-файлов формата ВК УВЭД', 144, 0),
(147, 'MnuApp', 'Приложения', NULL, 0),
(148, 'MnuAрр_Query', 'Генератор запросов', 147, 0),
(149, 'MnuAрр_NSI', 'Нормативно-справочная информация', 147, 0),
(150, 'MnuAрр_Tuning', 'Настройка программных средств', 147, 0),
(151, 'MnuAрр_Admin', 'Администратор Пользователей программных средств', 147, 0),
(152, 'MnuWindow', 'Окно', NULL, 0),
(153, 'WindowCascade', 'Каскадом', 152, 0),
(154, 'WindowArrange', 'Упорядочить значки', 152, 0),
(155, 'WindowHorizontal', 'Горизонтально', 152, 0),
(156, 'WindowVertical', 'Вертикально', 152, 0),
(157, 'MnuCloseAllWindows', 'Закрыть все окна', 152, 0),
(158, 'MenuSpravka', 'Справка', NULL, 0),
(159, 'mnuAboutNews', 'Что нового в ВК УВЭД версии 3.4.0 ?', 158, 0),
(160, 'mnuHelp', 'Руководство пользователя', 158, 0),
(161, 'mnuAbout', 'О программе', 158, 0),
(162, 'MnuExit', 'Выход', NULL, 0);
