-- VELVATIX main window: the participants granted to the user, as FrmMain.Load_CmbResidents (with the
-- licence check on KEY_PRG and INN), frmAboutProgramm (the key list) and VK's residents combo read them.
-- U_ACCESS_TYPES_PARAMS_SELECT_BY_USER_ID stands in db/20_admin.sql, U_PS_SELECT in db/53_ps.sql.
-- MariaDB SQL, loaded into database VK by scripts/services.sh; can be re-run.

DROP PROCEDURE IF EXISTS U_RESIDENTS_SELECT_BY_USER_ID;

DELIMITER $$

-- DATE_KEY_EXP and DAYS_BEFORE_EXP are left empty: the About window works them out from KEY_PRG and INN.
CREATE PROCEDURE U_RESIDENTS_SELECT_BY_USER_ID(IN p_USER_ID VARCHAR(30))
BEGIN
  SELECT r.RESIDENT_ID, r.NAMER, r.NAMER_S, r.INN, r.KPP, r.OGRN, r.KEY_PRG,
         CAST(NULL AS DATETIME) AS DATE_KEY_EXP, CAST(NULL AS SIGNED) AS DAYS_BEFORE_EXP
    FROM U_USERS_RESIDENTS ur JOIN RESIDENTS r ON r.RESIDENT_ID = ur.RESIDENT_ID
   WHERE ur.USER_ID = p_USER_ID
   ORDER BY r.NAMER;
END$$

DELIMITER ;
