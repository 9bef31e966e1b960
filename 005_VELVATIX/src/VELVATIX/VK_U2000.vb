Imports System.data.SqlClient


Namespace VELVATIX
''' <summary>
''' Thin wrappers over the kernel32 profile and folder functions. The "A" aliases are the ANSI entry
''' points, so text passes through the system code page.
''' </summary>
Module INIFILES
    '
    ' Работа с WIN.INI
    '
    Public Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String
        Dim AppVal As String = ""
        Dim nAppValLen As Integer
        Dim sAppVal As String
        '
        AppVal = AppVal.PadRight(255)
        ' The return value is the number of characters copied, without the terminating null. For a
        ' value "C:\TEMP" it is 7. A missing section or key gives the empty default and 0.
        nAppValLen = GetProfileString(AppName, KeyWord, "", AppVal, Len(AppVal))
        ' Left cuts the padding after the copied characters, so a missing key yields "".
        sAppVal = Left(AppVal, nAppValLen)
        Return sAppVal
    End Function
    '
    ' Работа с WinAppl.ini, WinPrint2000.ini и  WinCalcFEA2000.ini
    '
    Public Function GetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal FileName As String) As String
        ' The capacity of 255 is passed as the buffer size, so longer values are returned cut to
        ' fit.
        Dim sAppVal As New System.Text.StringBuilder(255)
        Dim nAppValLen As String = ""

        ' The empty string in nAppValLen is the default, so a missing file, section or key gives
        ' "". The call's return value is not used.
        GetPrivateProfileString(AppName, KeyWord, nAppValLen, sAppVal, sAppVal.Capacity, FileName)

        ' Trim strips leading and trailing spaces, so a value stored with surrounding blanks comes
        ' back without them.
        GetPrivateIni = Trim(sAppVal.ToString)

    End Function
    '
    Public Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)
        ' Writes to WIN.INI. The result is not checked, so callers get no signal if the write
        ' fails.
        WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub
    Public Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String, ByVal FileName As String)
        ' Under the Win32 rules, a KeyVal of Nothing deletes the key and a KeyWord of Nothing
        ' deletes the whole section. The result is not checked.
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub
    '
    Public Function SystemDirectory() As String
        Dim AppVal As String = ""
        Dim nAppValLen As Integer
        Dim sAppVal As String
        ' The buffer is 145 characters wide.
        AppVal = AppVal.PadRight(145)
        ' Returns the path length, or 0 on failure, which gives "". If the path does not fit, the
        ' return is the size needed, and Left then returns the whole padded buffer.
        nAppValLen = GetSystemDirectory(AppVal, Len(AppVal))
        sAppVal = Left(AppVal, nAppValLen)
        Return sAppVal
    End Function
    '
    Public Function WindowsDirectory() As String
        Dim AppVal As String = ""
        Dim nAppValLen As Integer
        Dim sAppVal As String
        AppVal = AppVal.PadRight(145)
        ' For "C:\WINDOWS" the call returns 10, and Left keeps exactly those 10 characters.
        nAppValLen = GetWindowsDirectory(AppVal, Len(AppVal))
        sAppVal = Left(AppVal, nAppValLen)
        Return sAppVal
    End Function
End Module
End Namespace


''' <summary>
''' Process-wide session state. Every form reads and writes these fields directly, so a value set in
''' one form is seen by all others.
''' </summary>
Module [GLOBAL]
''' <summary>
''' Identifiers of the most recently added records. The fields are 0 until assigned.
''' </summary>
Public Structure gLAID
Public PARTNER_ID As Integer
Public SCHET_ID As Integer
Public BANK_ID As Integer
Public IN_PART_BANK_ID As Integer
Public DOG_ID As Integer
Public DOG_NPP As Integer
Public OPL_VBK_ID As Integer
Public PD_VBK_ID As Integer
End Structure

''' <summary>
''' This is a structure, so copying it into a local takes a snapshot. Changing the copy does not
''' update this field.
''' </summary>
Public gLastAddedID As gLAID ' Идентификаторы последних добавленных записей
Public StringForSearch As String = ""
Public gAppUserName As String = "" ' Имя пользователя в В.C.
Public gAppUserPassword As String = "" ' Пароль пользователя в В.C.
Public gUserAccessRestrict As String = "" ' Ограничение доступа пользователя
Public gSQLUserName As String = "" ' Имя пользователя SQL
Public gSQLUserPassword As String = "" ' пароль пользователя SQL
Public gSQLUserTmp_ID As String = "" ' Временная переменная для имени пользователя
Public gSQLUserTmp_PW As String = "" ' Временная переменная для пароля пользователя
Public gUserRole As String = "" ' Роль пользователя в БД
Public gUserName As String = "" ' Ф.И.О. пользователя
''' <summary>
''' One connection object is created when the module loads and is shared by all callers. It has no
''' connection string until one is assigned, so opening it before then fails.
''' </summary>
Public gConString As New SqlConnection ' Подключение к SQL - серверу
Public gAppSELNEZOPath As String = "" ' Путь до рабочего каталога Прикладного Программного Продукта VELVATIX.exe
Public gCCFEAINIFileName As String = "" ' Имя INI файла
Public gCCFEASETFileName As String = "" ' Имя SET файла
Public gSQLServerName As String = "" ' Имя SQL-cepвepa
Public gDataBaseName As String = "" ' Имя Базы Данных
Public strLastMDIForm As String = "" ' Последняя открытая MDI - форма
''' <summary>
''' Three days by default.
''' </summary>
Public gIntKolDaysForCalcOborot As Integer = 3 ' Константа определяет передаваемое кол-во дней, для расчета оборотов, при открытии форм финансового контроля
Public gPathProtokol As String = "" ' Путь доступа к  каталогу приема документов Казначейства
Public gPathStreamPrint As String = "" ' Поток для вывода на печать информации из программных форм
Public gPathToBanks As String = "" ' Путь доступа в Банки
Public gPathTemp As String = "" ' Путь доступа к  каталогу Temp
Public gPathIExplorer As String = "" ' Путь доступа к  Internet Explorer
Public gShowDB As Integer = 0 ' Статус открытия Диалога подключения к другой БД при запуске из меню Пуск
''' <summary>
''' These fields have no initializer. The strings start as Nothing rather than "", and the integers
''' start at 0.
''' </summary>
Public gChkBankRegNumber As String ' Регистрационный номер используемый для подстановки платежных поручений при редактировании расходов
Public gChkCount As Integer ' Счетчик колонок в таблице расходов с выбранными платежными поручениями
Public gChkDate As String ' Дата используемая для подстановки платежных поручений при редактировании расходов
Public gStartKlient As Integer ' Статус запуска формы OPLATA_D (печать - счета на получение)
Public gStartPS As Integer ' Статус запуска формы OPLATA_D
Public gAppUserNameOwner As String = ""
Public strDecimalSymbol As String ' символ используется в разделения дробных чисел
Public strDigitGroupingSymbol As String ' символ используется группировки разрядов
Public gKEY_PRG As String ' Лицензионный ключ запуска программы
''' <summary>
''' All five names in this declaration are String.
''' </summary>
Public sStartWight, sStartHeight, s_Top, s_Left, s_WinStatus As String


''' <summary>
''' Despite the bln prefix these switches are strings, so checks must compare them against string
''' values. The message switches start at "7".
''' </summary>
Public blnTunerOplataDAutoFillInPartner As String = "7" ' разрешает автоподстановку в поле счет получения при выборе в строке расхода 
Public blnTunerOplataDAutoFillVID_USLUG As String = "7" ' разрешает автоподстановку в поле вид услуги при выборе в строке расхода 
Public blnTunerOplataDViewMsgCHECK_D_END_PS As String = "7" ' выводить сообщение в OPLATA_D сообщение о неправильности указания ДАТЫ_ОКОНЧАНИЯ_ПС"
Public blnTunerOplataDViewMsgCHECK_D_CLOSE_PS As String = "7" ' выводить сообщение в OPLATA_D сообщение неправильности указания ДАТЫ_ЗАКРЫТИЯ_ПС"
Public blnTunerOplataDViewMsgCHECK_D_PS As String = "7" ' выводить сообщение в OPLATA_D сообщение о неправильности указания ДАТЫ_ПС"
Public blnTunerOplataDViewMsgCHECK_DIR_and_KODOP As String = "7" ' выводить сообщение в OPLATA_D сообщение о неправильности указания ВИДА_ОПЕРАЦИИ в строке расходов"
''' <summary>
''' This is the only message switch here that starts at "0" instead of "7".
''' </summary>
Public blnTunerOplataDViewMsgCHECK_TYPE_SCHET As String = "0" ' выводить сообщение в OPLATA_D сообщение о неправильности указания типа счета (с валютами и без), а также предлагать ДВОЙНОЙ ВВОД
Public blnTunerOplataDViewMsgCHECK_SUMK_PS As String = "7" ' выводить сообщение в OPLATA_D сообщение о превышении СУММЫ_РАСХОДА в строке над ЛИМИТОМ в ПС_Расходы"
Public blnTunerOplataDViewMsgKONTR_SROK As String = "7" ' выводить сообщение в OPLATA_D сообщение контроля сроков"
Public blnTunerOplataDViewMsgEditPS As String = "7" ' выводить сообщение в OPLATA_D при редактировании строки и не сохранении изменений с последующим их сохранением
' управление двойным вводом данных в строку расходов
Public blnTunerOplataDDoublePS As String = "0" ' управляет двойным вводом номера ПС в право нижнего угла экрана
Public blnTunerOplataDDoubleDIRECTION As String = "0" ' управляет двойным вводом поля DIRECTION (Direction-buy, Direction-sell) в таблице расходов программы продолжении
Public blnTunerOplataDDoubleKODOP As String = "0" ' управляет двойным вводом поля KODOP в таблице расходов программы
Public blnTunerOplataDDoubleVALP As String = "0" ' управляет двойным вводом поля VALP в таблице расходов программы
Public blnTunerOplataDDoubleSUMP As String = "0" ' управляет двойным вводом поля SUMP в таблице расходов программы
Public blnTunerOplataDDoubleVALK As String = "0" ' управляет двойным вводом поля VALK в таблице расходов программы
Public blnTunerOplataDDoubleSUMK As String = "0" ' управляет двойным вводом поля SUMK в таблице расходов программы
Public blnTunerOplataDDoubleD_REFER As String = "0" ' управляет двойным вводом поля D_REFER в таблице расходов программы
Public blnTunerOplataDDoubleVID_USLUG As String = "0" ' управляет двойным вводом поля VID_USLUG в таблице расходов программы

' Установки юстировки для SPR_CONFIRM
Public blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS As String = "7" ' выводить сообщение в SPR_CONFIRM сообщение о неправильности указания ДАТЫ_ОКОНЧАНИЯ_ПС"
''' <summary>
''' These are separate from the OPLATA_D switches of the same names, so each form is set
''' independently.
''' </summary>
Public blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS As String = "7" ' выводить сообщение в SPR_CONFIRM сообщение неправильности указания ДАТЫ_ЗАКРЫТИЯ_ПС"
Public blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS As String = "7" ' выводить сообщение в SPR_CONFIRM сообщение о превышении СУММЫ_РАСХОДА в строке над ЛИМИТОМ в ПС_Расходы"
Public blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS As String = "7" ' выводить сообщение в SPR_CONFIRM сообщение о неправильности указания ДАТЫ_ПС"
' управление двойным вводом данных в строку расходов
Public blnTunerSPR_CONFIRMDDoublePS As String = "0" ' управляет двойным вводом номера ПС в право нижнего угла экрана
Public blnTunerSPR_CONFIRMDDoubleD_DOC As String = "0" ' управляет двойным вводом поля D_DOC
Public blnTunerSPR_CONFIRMDDoubleKODD As String = "0" ' управляет двойным вводом поля KODD
Public blnTunerSPR_CONFIRMDDoubleDIRECTION As String = "0" ' управляет двойным вводом поля DIRECTION
Public blnTunerSPR_CONFIRMDDoubleN_GTD As String = "0" ' управляет двойным вводом поля N_GTD
Public blnTunerSPR_CONFIRMDDoubleVALP As String = "0" ' управляет двойным вводом поля VALP
Public blnTunerSPR_CONFIRMDDoubleSUMP As String = "0" ' управляет двойным вводом поля SUMP
Public blnTunerSPR_CONFIRMDDoubleVALK As String = "0" ' управляет двойным вводом поля VALK
Public blnTunerSPR_CONFIRMDDoubleSUMK As String = "0" ' управляет двойным вводом поля SUMK

End Module
