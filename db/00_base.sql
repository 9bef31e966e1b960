-- What every program's start needs: the users of the programs and their SQL logins, the event journal,
-- the database version, U_LOGIN, U_USERS_UPDATE_PASSWORD, and the old SQL Server catalog views that
-- 002_Query reads (sysobjects, syscolumns, systypes), here over information_schema.
-- MariaDB SQL, loaded into database VK by scripts/services.sh.

CREATE TABLE U_USERS (
  USER_ID   VARCHAR(30) NOT NULL PRIMARY KEY,
  USER_PW   VARCHAR(30) NOT NULL DEFAULT '',
  `ROLE`    VARCHAR(10) NOT NULL,
  `NAME`    VARCHAR(30) NOT NULL DEFAULT '',
  BLK_FLAG  CHAR(1) NULL,
  SQL_UNAME VARCHAR(30) NULL,
  SQL_PW    VARCHAR(30) NULL
);

CREATE TABLE U_USERS_RESIDENTS (
  USER_ID     VARCHAR(30) NOT NULL,
  RESIDENT_ID INT NOT NULL,
  PRIMARY KEY (USER_ID, RESIDENT_ID)
);

CREATE TABLE U_ACCESS_LOG (
  EVENT_ID      INT AUTO_INCREMENT PRIMARY KEY,
  EVENT_TIME    DATETIME NOT NULL,
  USER_LOGIN_ID VARCHAR(30) NULL,
  USER_ID       VARCHAR(30) NULL,
  EVENT_NAME    VARCHAR(30) NOT NULL,
  NOTES         VARCHAR(250) NULL
);

CREATE TABLE U_VER_DB (
  VER_UST VARCHAR(20) NOT NULL,
  D_UST   DATETIME NOT NULL
);

INSERT INTO U_VER_DB (VER_UST, D_UST) VALUES ('3.4.0', NOW());

-- First users: one per role, each mapped to its SQL login (a MariaDB user created below).
INSERT INTO U_USERS (USER_ID, USER_PW, `ROLE`, `NAME`, BLK_FLAG, SQL_UNAME, SQL_PW) VALUES
  ('ADMIN', 'admin', 'ADMIN', 'Администратор', NULL, 'USERSQL1', 'usersql1'),
  ('USER1', 'user1', 'USER', 'Пользователь', NULL, 'USERSQL2', 'usersql2'),
  ('AUDIT1', 'audit1', 'AUDIT', 'Аудитор', NULL, 'USERSQL3', 'usersql3');

DELIMITER $$

-- The temporary login's only call: user name and password -> the SQL login, role and name (no row when
-- they do not match or the user is blocked); a second result set lists the participants the user may see.
CREATE PROCEDURE U_LOGIN(IN p_UserName VARCHAR(30), IN p_UserPassword VARCHAR(30))
BEGIN
  SELECT SQL_UNAME, SQL_PW, `ROLE`, `NAME` FROM U_USERS
   WHERE USER_ID = p_UserName AND USER_PW = p_UserPassword AND BLK_FLAG IS NULL;
  SELECT r.RESIDENT_ID FROM U_USERS_RESIDENTS r JOIN U_USERS u ON u.USER_ID = r.USER_ID
   WHERE u.USER_ID = p_UserName AND u.USER_PW = p_UserPassword AND u.BLK_FLAG IS NULL;
END$$

CREATE PROCEDURE U_VER_DB_SEL_CUR_VER()
BEGIN
  SELECT VER_UST, D_UST FROM U_VER_DB ORDER BY D_UST DESC LIMIT 1;
END$$

-- RC: 0 changed, 10 no such user, 100 the journal entry failed.
CREATE PROCEDURE U_USERS_UPDATE_PASSWORD(IN p_USER_ID VARCHAR(30), IN p_USER_PW VARCHAR(30), IN p_RC INT)
BEGIN
  DECLARE rc INT DEFAULT 0;
  UPDATE U_USERS SET USER_PW = p_USER_PW WHERE USER_ID = p_USER_ID;
  IF ROW_COUNT() = 0 AND NOT EXISTS (SELECT 1 FROM U_USERS WHERE USER_ID = p_USER_ID) THEN
    SET rc = 10;
  ELSE
    BEGIN
      DECLARE CONTINUE HANDLER FOR SQLEXCEPTION SET rc = 100;
      INSERT INTO U_ACCESS_LOG (EVENT_TIME, USER_LOGIN_ID, USER_ID, EVENT_NAME)
        VALUES (NOW(), p_USER_ID, p_USER_ID, 'EDIT_PW');
    END;
  END IF;
  SELECT rc AS RC;
END$$

DELIMITER ;

-- The catalog 002_Query reads, as SQL Server 2000 names it: objects (views xtype 'V'), their columns in
-- order, and the type names of the columns.
CREATE SQL SECURITY INVOKER VIEW sysobjects AS
  SELECT TABLE_NAME AS id, TABLE_NAME AS name, IF(TABLE_TYPE = 'VIEW', 'V', 'U') AS xtype, 0 AS category
    FROM information_schema.TABLES
   WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME NOT IN ('sysobjects', 'syscolumns', 'systypes');

CREATE SQL SECURITY INVOKER VIEW syscolumns AS
  SELECT TABLE_NAME AS id, COLUMN_NAME AS name, ORDINAL_POSITION AS colorder, DATA_TYPE AS xtype
    FROM information_schema.COLUMNS
   WHERE TABLE_SCHEMA = DATABASE();

CREATE SQL SECURITY INVOKER VIEW systypes AS
  SELECT DISTINCT DATA_TYPE AS xtype,
         CASE WHEN DATA_TYPE IN ('date', 'datetime', 'timestamp') THEN 'datetime'
              WHEN DATA_TYPE IN ('text', 'mediumtext', 'longtext', 'tinytext') THEN 'varchar'
              ELSE DATA_TYPE END AS name
    FROM information_schema.COLUMNS
   WHERE TABLE_SCHEMA = DATABASE();

-- SQL logins. The temporary one may only run U_LOGIN; the per-user ones work on the whole database.
CREATE USER 'vktmp'@'%' IDENTIFIED BY 'vktmp_pw';
GRANT EXECUTE ON PROCEDURE VK.U_LOGIN TO 'vktmp'@'%';
CREATE USER 'USERSQL1'@'%' IDENTIFIED BY 'usersql1';
CREATE USER 'USERSQL2'@'%' IDENTIFIED BY 'usersql2';
CREATE USER 'USERSQL3'@'%' IDENTIFIED BY 'usersql3';
GRANT ALL PRIVILEGES ON VK.* TO 'USERSQL1'@'%', 'USERSQL2'@'%', 'USERSQL3'@'%';
FLUSH PRIVILEGES;
