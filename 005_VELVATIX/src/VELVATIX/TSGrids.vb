Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Namespace VELVATIX
Partial Module TSGrids


    ''' <summary>
    ''' The declared bound of 10 only sets the size before the first build; MakeTSForGridFrmBanks
    ''' resizes the array to the column count plus one empty trailing slot.
    ''' </summary>
    Public gGridFrmBanks(10) As GridFrm
    ''' <summary>
    ''' Starts True when the module loads. MakeTSForGridFrmBanks never assigns it, so rebuilding the
    ''' banks column list leaves this flag as it was.
    ''' </summary>
    Public gGridFrmBanks_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmUpolnomR(4) As GridFrm
    ''' <summary>
    ''' The array above is declared with upper bound 4, which gives five slots.
    ''' MakeTSForGridFrmUpolnomR replaces that with six slots: its five columns plus the empty
    ''' trailing slot. Like the banks flag, this flag starts True and the builder does not assign
    ''' it.
    ''' </summary>
    Public gGridFrmUpolnomR_Flag_User As Boolean = True
    '___________________________________________________________________________________

    Public gGridFrmScheta(7) As GridFrm
    ''' <summary>
    ''' Each array here gets default-valued slots when the module loads, eight for bound 7. Indexing
    ''' within the declared bound therefore works even before the list's builder has run.
    ''' </summary>
    Public gGridFrmScheta_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmIn_Partner(7) As GridFrm
    Public gGridFrmIn_Partner_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmIn_Part_Banks(8) As GridFrm
    Public gGridFrmIn_Part_Banks_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmListPS(44) As GridFrm
    Public gGridFrmListPS_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmDOGOVOR(44) As GridFrm
    Public gGridFrmDOGOVOR_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmOplata(38) As GridFrm
    Public gGridFrmOplata_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmOplataItogi(6) As GridFrm
    Public gGridFrmOplataItogi_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmPD(21) As GridFrm
    Public gGridFrmPD_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmSPR_VAL_OPR(21) As GridFrm
    Public gGridFrmSPR_VAL_OPR_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmSPR_CONFIRM(21) As GridFrm
    Public gGridFrmSPR_CONFIRM_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmSPR_RUB(15) As GridFrm
    Public gGridFrmSPR_RUB_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmREZERV1(14) As GridFrm
    Public gGridFrmREZERV1_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmREZERV2(7) As GridFrm
    Public gGridFrmREZERV2_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmOBESPECH(8) As GridFrm
    Public gGridFrmOBESPECH_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmKREDIT(9) As GridFrm
    Public gGridFrmKREDIT_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmISPOLNEN(7) As GridFrm
    Public gGridFrmISPOLNEN_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmFiles(10) As GridFrm
    Public gGridFrmFiles_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmDOGOVOR_Contract_PS(44) As GridFrm
    Public gGridFrmDOGOVOR_Contract_PS_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmDOGOVOR_Credit_PS(44) As GridFrm
    Public gGridFrmDOGOVOR_Credit_PS_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmDOGOVOR_OPLATA(44) As GridFrm
    ''' <summary>
    ''' MakeTSForGrid sends both FrmDOGOVOR_Contract_OPLATA and FrmDOGOVOR_Credit_OPLATA to the
    ''' builder named for this array. The two form names therefore lead to the same work and are not
    ''' told apart there.
    ''' </summary>
    Public gGridFrmDOGOVOR_OPLATA_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmDOGOVOR_SPR_CONFIRM(44) As GridFrm
    ''' <summary>
    ''' The Contract and Credit SPR_CONFIRM form names both dispatch to one builder, so both map
    ''' onto this one array name and its single flag.
    ''' </summary>
    Public gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmUnload_Jour(44) As GridFrm
    Public gGridFrmUnload_Jour_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmPS_OPLATA(4) As GridFrm
    ''' <summary>
    ''' The FrmPS_Contract_OPLATA and FrmPS_Credit_OPLATA names both dispatch to
    ''' MakeTSForGridFrmPS_OPLATA, which is named for this array.
    ''' </summary>
    Public gGridFrmPS_OPLATA_Flag_User As Boolean = True
    '___________________________________________________________________________________
    Public gGridFrmPS_SPR_CONFIRM(4) As GridFrm
    ''' <summary>
    ''' Both PS SPR_CONFIRM form names dispatch to MakeTSForGridFrmPS_SPR_CONFIRM, which is named
    ''' for this array.
    ''' </summary>
    Public gGridFrmPS_SPR_CONFIRM_Flag_User As Boolean = True
    '___________________________________________________________________________________

    Public Sub MakeTSForGrid(ByVal pNameFrm As String)

        ' Maps a list form name to the builder that fills that form's column array. Each name
        ' appears once, so the order of the branches does not matter.
        Dim szName As String

        ' The name is trimmed and every comparison is done in upper case, so surrounding spaces
        ' and letter case in the form name are ignored. A Nothing name throws here before any
        ' branch is tried.
        szName = pNameFrm.Trim

        ' Both sides are upper-cased before comparing. For example, "  frmbanks " trims to
        ' "frmbanks", becomes "FRMBANKS", and matches this branch. The test is whole-string
        ' equality, not a prefix match.
        If szName.ToUpper = "FrmBanks".ToUpper Then
            ' Each builder is called without arguments. Callers therefore get the result only
            ' through module-level state such as gGridFrmBanks, never through a return value.
            Call MakeTSForGridFrmBanks()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmUpolnomR".ToUpper Then
            Call MakeTSForGridFrmUpolnomR()
            '___________________________________________________________________________________

        ElseIf szName.ToUpper = "FrmScheta".ToUpper Then
            Call MakeTSForGridFrmScheta()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmIn_Partner".ToUpper Then
            Call MakeTSForGridFrmIn_Partner()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmIn_Part_Banks".ToUpper Then
            Call MakeTSForGridFrmIn_Part_Banks()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR".ToUpper Then
            ' Only the bare name "FrmDOGOVOR" matches here. Longer names such as
            ' "FrmDOGOVOR_Contract_PS" fail this whole-string test and fall through to their own
            ' branches further down.
            Call MakeTSForGridFrmDOGOVOR()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmListPS".ToUpper Then
            Call MakeTSForGridFrmListPS()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmOplata".ToUpper Then
            Call MakeTSForGridFrmOplata()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmPD".ToUpper Then
            Call MakeTSForGridFrmPD()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmOplataItogi".ToUpper Then
            ' "FrmOplataItogi" reaches this branch even though it begins with "FrmOplata". The
            ' earlier FrmOplata branch compares whole strings, so it does not catch this longer
            ' name.
            Call MakeTSForGridFrmOplataItogi()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmSPR_VAL_OPR".ToUpper Then
            Call MakeTSForGridFrmSPR_VAL_OPR()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            Call MakeTSForGridFrmSPR_CONFIRM()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmSPR_RUB".ToUpper Then
            Call MakeTSForGridFrmSPR_RUB()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmOBESPECH".ToUpper Then
            Call MakeTSForGridFrmOBESPECH()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmKREDIT".ToUpper Then
            Call MakeTSForGridFrmKREDIT()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmISPOLNEN".ToUpper Then
            Call MakeTSForGridFrmISPOLNEN()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmFiles".ToUpper Then
            Call MakeTSForGridFrmFiles()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Contract_PS".ToUpper Then
            Call MakeTSForGridFrmDOGOVOR_Contract_PS()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Credit_PS".ToUpper Then
            Call MakeTSForGridFrmDOGOVOR_Credit_PS()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Contract_OPLATA".ToUpper Then 'FrmDOGOVOR_OPLATA
            ' This name and FrmDOGOVOR_Credit_OPLATA call the same parameterless builder. The form
            ' name is not passed on, so both names end in identical work.
            Call MakeTSForGridFrmDOGOVOR_OPLATA()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Credit_OPLATA".ToUpper Then 'FrmDOGOVOR_OPLATA
            Call MakeTSForGridFrmDOGOVOR_OPLATA()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Contract_SPR_CONFIRM".ToUpper Then
            ' The Contract and Credit SPR_CONFIRM names share this builder in the same way as the
            ' OPLATA pair above. Neither name is forwarded to it.
            Call MakeTSForGridFrmDOGOVOR_SPR_CONFIRM()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmDOGOVOR_Credit_SPR_CONFIRM".ToUpper Then
            Call MakeTSForGridFrmDOGOVOR_SPR_CONFIRM()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmPS_Contract_OPLATA".ToUpper Then
            ' The Contract and Credit PS OPLATA names both land on one builder, which gets no hint
            ' of which name was asked for.
            Call MakeTSForGridFrmPS_OPLATA()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmPS_Credit_OPLATA".ToUpper Then
            Call MakeTSForGridFrmPS_OPLATA()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmPS_Contract_SPR_CONFIRM".ToUpper Then
            ' The Contract and Credit PS SPR_CONFIRM names likewise share a single parameterless
            ' builder.
            Call MakeTSForGridFrmPS_SPR_CONFIRM()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmPS_Credit_SPR_CONFIRM".ToUpper Then
            Call MakeTSForGridFrmPS_SPR_CONFIRM()
            '___________________________________________________________________________________
        ElseIf szName.ToUpper = "FrmUnload_Jour".ToUpper Then
            ' Any name that matches no branch falls through to the Else below. This includes names
            ' that differ only in inner spacing, such as "Frm Banks", because Trim removes only
            ' leading and trailing spaces.
            Call MakeTSForGridFrmUnload_Jour()
            '___________________________________________________________________________________
        Else
            ' An unknown name only shows this message; no exception is raised and no column array
            ' is changed. The message repeats the name as passed, before trimming.
            MsgBox("Ошибка! Нет описания списочной формы " & pNameFrm.ToString & " в процедуре TSForGrids.MakeTSForGrid.")
        End If

    End Sub

    '___________________________________________________________________________________
    '___________________________________________________________________________________
    '-----------------------------------------------------------------------------------
    Public Sub MakeTSForGridFrmBanks()

        ' Builds the column list for the banks form. Truncating to a single slot first discards
        ' the columns of any earlier call, so calling this again rebuilds the list instead of
        ' appending duplicates. Slot 0 keeps its old contents only until the first column
        ' overwrites every field set below.
        ReDim Preserve gGridFrmBanks(0)

        ' The initial 0 is never read. Before each column is filled, Indx is recomputed from
        ' UBound.
        Dim Indx As Integer = 0

        ' Grows the array by one and writes into the slot before the new last one, so the newest
        ' slot always stays empty. After the eleven columns below (NPP 0 to 10), UBound is 11:
        ' twelve slots, with slot 11 left at default values.
        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        ' Trace for the first column: after the truncation UBound is 0, the ReDim above raises it
        ' to 1, and Indx becomes 0. For the next column UBound becomes 2 and Indx 1, so each
        ' column lands at UBound minus one.
        Indx = UBound(gGridFrmBanks) - 1

        ' Fields are assigned directly on the array slot, which works only while GridFrm is a
        ' value type; new slots of a reference type would be Nothing here.
        gGridFrmBanks(Indx).NPP = 0
        ' NPP runs from 0 to 10 in slot order in this list, so slot index and NPP match for every
        ' column. Inserting a column means renumbering the ones after it.
        gGridFrmBanks(Indx).NPP_User = 0
        ' The key column uses the field name as its header and is given zero width and Enabled
        ' False, unlike the display columns after it.
        gGridFrmBanks(Indx).HeaderText = "BANK_ID"
        gGridFrmBanks(Indx).HeaderText_User = "BANK_ID"
        ' MappingName names the data field for the column. In this column it is the same string as
        ' both header fields.
        gGridFrmBanks(Indx).MappingName = "BANK_ID"
        ' The key column starts with width 0 in both its default and its user setting. The display
        ' widths that follow total 1340: three at 180, two at 150 and five at 100.
        gGridFrmBanks(Indx).Width = 0
        gGridFrmBanks(Indx).Width_User = 0
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        ' An empty Format means the column carries no format string. Every column in this list
        ' leaves Format empty.
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = False

        ' For the second column, UBound goes from 1 to 2 and Indx becomes 1, so slot 1 holds the
        ' column with NPP 1.
        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 1
        ' Each base field and its _User counterpart are given the same value here. Any difference
        ' between the pair can only arise after this point, for example in the call at the end of
        ' the method.
        gGridFrmBanks(Indx).NPP_User = 1
        ' HeaderText breaks the title with vbNewLine for the grid header, while HeaderText_User
        ' holds the same words on one line. Change both together when renaming a column.
        gGridFrmBanks(Indx).HeaderText = "Полное наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmBanks(Indx).HeaderText_User = "Полное наименование Уполномоченного Банка"
        gGridFrmBanks(Indx).MappingName = "NAMEB"
        gGridFrmBanks(Indx).Width = 180
        gGridFrmBanks(Indx).Width_User = 180
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 2
        gGridFrmBanks(Indx).NPP_User = 2
        gGridFrmBanks(Indx).HeaderText = "Краткое наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmBanks(Indx).HeaderText_User = "Краткое наименование Уполномоченного Банка"
        gGridFrmBanks(Indx).MappingName = "NAMEB_S"
        gGridFrmBanks(Indx).Width = 180
        gGridFrmBanks(Indx).Width_User = 180
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 3
        gGridFrmBanks(Indx).NPP_User = 3
        gGridFrmBanks(Indx).HeaderText = "Фирменное наименование" & vbNewLine & "Уполномоченного Банка"
        gGridFrmBanks(Indx).HeaderText_User = "Фирменное наименование Уполномоченного Банка"
        gGridFrmBanks(Indx).MappingName = "NAMEB_F"
        gGridFrmBanks(Indx).Width = 180
        gGridFrmBanks(Indx).Width_User = 180
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 4
        gGridFrmBanks(Indx).NPP_User = 4
        ' This header contains two vbNewLine breaks, so it spans three lines in the grid.
        ' HeaderText_User joins the same words with single spaces.
        gGridFrmBanks(Indx).HeaderText = "Основной" & vbNewLine & "государственный" & vbNewLine & "регистрационный номер"
        gGridFrmBanks(Indx).HeaderText_User = "Основной государственный регистрационный номер"
        gGridFrmBanks(Indx).MappingName = "OGRNB"
        gGridFrmBanks(Indx).Width = 150
        gGridFrmBanks(Indx).Width_User = 150
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 5
        gGridFrmBanks(Indx).NPP_User = 5
        ' The slash stays at the end of the first header line. The one-line HeaderText_User
        ' surrounds it with spaces instead.
        gGridFrmBanks(Indx).HeaderText = "Регистрационный номер /" & vbNewLine & "порядковый номер"
        gGridFrmBanks(Indx).HeaderText_User = "Регистрационный номер / порядковый номер"
        gGridFrmBanks(Indx).MappingName = "REGNB"
        gGridFrmBanks(Indx).Width = 150
        gGridFrmBanks(Indx).Width_User = 150
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 6
        gGridFrmBanks(Indx).NPP_User = 6
        gGridFrmBanks(Indx).HeaderText = "Код ОКПО"
        gGridFrmBanks(Indx).HeaderText_User = "Код ОКПО"
        gGridFrmBanks(Indx).MappingName = "OKPOB"
        gGridFrmBanks(Indx).Width = 100
        gGridFrmBanks(Indx).Width_User = 100
        ' OKPOB is the only centred column in this list; every other column aligns left.
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Center
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 7
        gGridFrmBanks(Indx).NPP_User = 7
        gGridFrmBanks(Indx).HeaderText = "БИК"
        gGridFrmBanks(Indx).HeaderText_User = "БИК"
        gGridFrmBanks(Indx).MappingName = "BIK"
        gGridFrmBanks(Indx).Width = 100
        gGridFrmBanks(Indx).Width_User = 100
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 8
        gGridFrmBanks(Indx).NPP_User = 8
        gGridFrmBanks(Indx).HeaderText = "ОКАТО"
        gGridFrmBanks(Indx).HeaderText_User = "ОКАТО"
        gGridFrmBanks(Indx).MappingName = "OKATO"
        gGridFrmBanks(Indx).Width = 100
        gGridFrmBanks(Indx).Width_User = 100
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 9
        gGridFrmBanks(Indx).NPP_User = 9
        gGridFrmBanks(Indx).HeaderText = "Юридический" & vbNewLine & "адрес"
        gGridFrmBanks(Indx).HeaderText_User = "Юридический адрес"
        gGridFrmBanks(Indx).MappingName = "ADRES"
        gGridFrmBanks(Indx).Width = 100
        gGridFrmBanks(Indx).Width_User = 100
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        gGridFrmBanks(Indx).Enabled = True

        ' For the last column, UBound moves from 10 to 11 and Indx becomes 10. Slot 11 is left as
        ' the empty trailing slot.
        ReDim Preserve gGridFrmBanks(UBound(gGridFrmBanks) + 1)
        Indx = UBound(gGridFrmBanks) - 1

        gGridFrmBanks(Indx).NPP = 10
        gGridFrmBanks(Indx).NPP_User = 10
        gGridFrmBanks(Indx).HeaderText = "Почтовый" & vbNewLine & "адрес"
        gGridFrmBanks(Indx).HeaderText_User = "Почтовый адрес"
        gGridFrmBanks(Indx).MappingName = "POST_ADRES"
        gGridFrmBanks(Indx).Width = 100
        gGridFrmBanks(Indx).Width_User = 100
        gGridFrmBanks(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmBanks(Indx).Format = ""
        ' After this assignment all eleven columns are set. GetIniValuesTSForGrids then runs last,
        ' with "FrmBanks" (the same name MakeTSForGrid tests) and the whole array, trailing slot
        ' included. Because the array object itself is passed, any element writes it makes are
        ' seen in gGridFrmBanks and take precedence over the defaults above.
        gGridFrmBanks(Indx).Enabled = True
        '------------------------------------------------------------------
        Call GetIniValuesTSForGrids("FrmBanks", gGridFrmBanks)

    End Sub
    '___________________________________________________________________________________
    '___________________________________________________________________________________
    Public Sub MakeTSForGridFrmUpolnomR()

        ' Same rebuild pattern as the banks list. After the five columns below UBound is 5, giving
        ' six slots with slot 5 left empty.
        ReDim Preserve gGridFrmUpolnomR(0)

        ' As in the banks builder, this 0 is overwritten before use.
        Dim Indx As Integer = 0

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        ' For the first column, UBound rises from 0 to 1 and Indx is 0. Later columns follow the
        ' same step, landing in slots 1 to 4.
        Indx = UBound(gGridFrmUpolnomR) - 1

        gGridFrmUpolnomR(Indx).NPP = 0
        gGridFrmUpolnomR(Indx).NPP_User = 0
        ' Both ID columns in this list use the field name as header, width 0 and Enabled False,
        ' like the banks key column. This list therefore has two such columns before any display
        ' column.
        gGridFrmUpolnomR(Indx).HeaderText = "RESIDENT_ID"
        gGridFrmUpolnomR(Indx).HeaderText_User = "RESIDENT_ID"
        gGridFrmUpolnomR(Indx).MappingName = "RESIDENT_ID"
        gGridFrmUpolnomR(Indx).Width = 0
        gGridFrmUpolnomR(Indx).Width_User = 0
        gGridFrmUpolnomR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(Indx).Format = ""
        gGridFrmUpolnomR(Indx).Enabled = False

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        Indx = UBound(gGridFrmUpolnomR) - 1

        gGridFrmUpolnomR(Indx).NPP = 1
        gGridFrmUpolnomR(Indx).NPP_User = 1
        ' The second ID column must stay at NPP 1. The display columns are numbered from 2 on the
        ' assumption that this slot is taken.
        gGridFrmUpolnomR(Indx).HeaderText = "UPOLNOMR_ID"
        gGridFrmUpolnomR(Indx).HeaderText_User = "UPOLNOMR_ID"
        gGridFrmUpolnomR(Indx).MappingName = "UPOLNOMR_ID"
        gGridFrmUpolnomR(Indx).Width = 0
        gGridFrmUpolnomR(Indx).Width_User = 0
        gGridFrmUpolnomR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(Indx).Format = ""
        gGridFrmUpolnomR(Indx).Enabled = False

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        Indx = UBound(gGridFrmUpolnomR) - 1

        ' Display columns start at NPP 2 because the two ID columns above take 0 and 1.
        gGridFrmUpolnomR(Indx).NPP = 2
        gGridFrmUpolnomR(Indx).NPP_User = 2
        gGridFrmUpolnomR(Indx).HeaderText = "Ф.И.О."
        gGridFrmUpolnomR(Indx).HeaderText_User = "Ф.И.О."
        gGridFrmUpolnomR(Indx).MappingName = "FIO"
        ' The display widths here are 150, 150 and 300, a total of 600. The two ID columns add
        ' nothing to that total.
        gGridFrmUpolnomR(Indx).Width = 150
        gGridFrmUpolnomR(Indx).Width_User = 150
        gGridFrmUpolnomR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(Indx).Format = ""
        gGridFrmUpolnomR(Indx).Enabled = True

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        Indx = UBound(gGridFrmUpolnomR) - 1

        gGridFrmUpolnomR(Indx).NPP = 3
        gGridFrmUpolnomR(Indx).NPP_User = 3
        gGridFrmUpolnomR(Indx).HeaderText = "Должность"
        gGridFrmUpolnomR(Indx).HeaderText_User = "Должность"
        gGridFrmUpolnomR(Indx).MappingName = "DOL"
        gGridFrmUpolnomR(Indx).Width = 150
        gGridFrmUpolnomR(Indx).Width_User = 150
        gGridFrmUpolnomR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(Indx).Format = ""
        gGridFrmUpolnomR(Indx).Enabled = True

        ReDim Preserve gGridFrmUpolnomR(UBound(gGridFrmUpolnomR) + 1)
        Indx = UBound(gGridFrmUpolnomR) - 1

        gGridFrmUpolnomR(Indx).NPP = 4
        gGridFrmUpolnomR(Indx).NPP_User = 4
        gGridFrmUpolnomR(Indx).HeaderText = "Примечание"
        gGridFrmUpolnomR(Indx).HeaderText_User = "Примечание"
        gGridFrmUpolnomR(Indx).MappingName = "PRIM"
        ' The PRIM column is the widest in this list at 300, twice the width of each of the two
        ' display columns before it.
        gGridFrmUpolnomR(Indx).Width = 300
        gGridFrmUpolnomR(Indx).Width_User = 300
        gGridFrmUpolnomR(Indx).Alignment = HorizontalAlignment.Left
        gGridFrmUpolnomR(Indx).Format = ""
        ' This is the last slot filled, slot 4. UBound is then 5, so the GetIniValuesTSForGrids
        ' call that follows receives six slots, the last still at default values.
        gGridFrmUpolnomR(Indx).Enabled = True
        '------------------------------------------------------------------
        Call GetIniValuesTSForGrids("FrmUpolnomR", gGridFrmUpolnomR)

    End Sub
    '___________________________________________________________________________________
    '___________________________________________________________________________________
End Module
End Namespace
