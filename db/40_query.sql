-- Views for 002_Query (Query.exe, the query generator): it lists the database's views (sysobjects xtype 'V')
-- and builds SELECTs over the one the user picks. Column names are what the user sees. A view with a column
-- "Пользователь" gets the condition [Пользователь] = <the user's name> added, except "ЖУРНАЛ СОБЫТИЙ".
-- MariaDB SQL, loaded into database VK by scripts/services.sh after the tables' files.

-- The participants each user works for (a user sees his own rows).
CREATE VIEW `УЧАСТНИКИ ВЭД` AS
  SELECT ur.USER_ID AS `Пользователь`, r.RESIDENT_ID AS `Код`, r.NAMER_S AS `Наименование`, r.INN AS `ИНН`,
         r.KPP AS `КПП`, r.DGR AS `Дата регистрации`
    FROM U_USERS_RESIDENTS ur JOIN RESIDENTS r ON r.RESIDENT_ID = ur.RESIDENT_ID;

-- Exchange rates with the currencies' names.
CREATE VIEW `КУРСЫ ВАЛЮТ` AS
  SELECT v.KOD AS `Код валюты`, w.KOD_LAT AS `Буквенный код`, w.NAMEV AS `Валюта`, v.DATEK AS `Дата`,
         v.KOL AS `Количество`, v.OKURS AS `Курс`
    FROM VALUTA v JOIN VALW w ON w.KOD = v.KOD;

-- The event journal (every user's events: the generator adds no user condition here).
CREATE VIEW `ЖУРНАЛ СОБЫТИЙ` AS
  SELECT EVENT_ID AS `Номер`, EVENT_TIME AS `Дата и время`, USER_ID AS `Пользователь`,
         EVENT_NAME AS `Событие`, NOTES AS `Примечание`
    FROM U_ACCESS_LOG;
