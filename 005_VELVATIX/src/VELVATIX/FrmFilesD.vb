' Lets the user link a file on disk to one business document, either creating the link or editing
' an existing one, and previews the file when it is an image. The caller sets the shared fields
' before showing the form. Load checks them, fills the document-name list and then either
' describes the target document (add mode) or loads the stored record through FillFields (edit
' mode). The save button calls AddFile or EditFile. Each runs Check, calls a stored procedure,
' reads its RC code and reloads the FrmFiles grid. Delete_Files is shared and works from the same
' shared IDs without a form instance.
Imports System
Imports System.IO
Imports System.Data
Imports System.Drawing
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports VB = Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmFilesD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the mode. True means insert and False means edit the record ID_Saved. Load and
    ''' BtnAdd_Click both read it, so the caller must set it before the form is shown and must not
    ''' change it while the form is open.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    '
    Public Shared ID_Saved As Int32 = 0
    ''' <summary>
    ''' Together with ID_Saved above, this identifies the record for FillFields, EditFile and
    ''' Delete_Files. Every procedure call scopes by this participant ID, and Load refuses to open
    ''' when it is zero or negative.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Int32 = 0
    '
    Public Shared TYPE_DOC As String = ""
    '
    Public Shared PS_ID As Int32 = 0
    ''' <summary>
    ''' The six key fields below name the document the file is attached to. AddFile sends only the
    ''' positive ones and turns zero or negative keys into SQL NULL. CheckLevelAndGetDocDescr
    ''' decides which key TYPE_DOC requires.
    ''' </summary>
    Public Shared OPL_ID As Int32 = 0
    ''' <summary>
    ''' Used together with NPP for the SPR_RUB and DOGOVOR levels, where both must be positive.
    ''' </summary>
    Public Shared SPR_ID As Int32 = 0
    ''' <summary>
    ''' Second half of the two-part key with SPR_ID. A positive SPR_ID with NPP = 0 is still
    ''' rejected for those levels.
    ''' </summary>
    Public Shared NPP As Int32 = 0
    ''' <summary>
    ''' Required key for the SPR_CONFIRM level.
    ''' </summary>
    Public Shared PD_ID As Int32 = 0
    ''' <summary>
    ''' Required key for the SPR_VAL_OPR level.
    ''' </summary>
    Public Shared VO_ID As Int32 = 0

    ''' <summary>
    ''' Runs three precondition checks in a fixed order, then applies the role restriction and fills
    ''' the name list, then branches on mode. The checks run in edit mode too, so TYPE_DOC and at
    ''' least one key must be set even though FillFields describes the document from the stored
    ''' record's own keys.
    ''' </summary>
    Private Sub FrmFilesD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '
        '==============
        '
        If RESIDENT_ID_Saved <= 0 Then
            ' Each failed precondition closes the form from inside Load. Exit Sub then keeps the
            ' rest of Load from running.
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
            '
        End If
        '
        If TYPE_DOC.Trim.Length = 0 Then
            MsgError("Не определён уровень привязки.", Me.Text)
            Me.Close()
            Exit Sub
            '
        End If
        '
        If PS_ID = 0 And OPL_ID = 0 And SPR_ID = 0 And NPP = 0 And PD_ID = 0 And VO_ID = 0 Then
            ' Rejects only the case where all six keys are zero. Whether the right key for the
            ' chosen level is positive is checked later, in CheckLevelAndGetDocDescr.
            MsgError("Не определёны ключевые значения документа-связки.", Me.Text)
            Me.Close()
            Exit Sub
            '
        End If
        '
        If gUserRole = "AUDIT" Then
            ' Only the save button is blocked for this role; the fields stay editable. Nothing in
            ' this form sets BtnAdd back to enabled, and CheckLevelAndGetDocDescr can disable it
            ' as well.
            BtnAdd.Enabled = False
        End If
        '
        '==============
        '
        CmbNameDoc.Items.Clear()
        '
        Read_GraficFilesNameDoc(CmbNameDoc)
        '
        '==============
        '
        If Priz_ADD Then
            '
            Me.Text = "Добавление ссылки на графический образ документа"
            ' In add mode the description comes from the shared keys. In edit mode FillFields
            ' computes it from the keys stored in the record.
            BtnAdd.Text = "Добавить"
            '
            tbDOP_INFO.Text = CheckLevelAndGetDocDescr(TYPE_DOC, PS_ID, OPL_ID, SPR_ID, NPP, PD_ID, VO_ID)
        Else
            ' The list was filled above, so the stored name set by FillFields appears as the
            ' combo's current text.
            Me.Text = "Коррекция ссылки на графический образ документа"
            BtnAdd.Text = "Записать"
            '
            FillFields()
            '
        End If
        '
        tbPath.Focus()
        '
        '==============
        '
    End Sub

    ''' <summary>
    ''' Reads one record by participant and record ID and copies its columns into the controls. A
    ''' NULL column becomes an empty text or a zero key. The view buttons are disabled first and are
    ''' re-enabled only if the stored path exists on disk.
    ''' </summary>
    Private Sub FillFields()
        '
        Dim dsFiles As New DataSet
        Dim daFiles As SqlDataAdapter
        '
        '---------------------
        '
        BtnView.Enabled = False
        BtnViewAs.Enabled = False
        '
        Try
            '
            daFiles = New SqlDataAdapter("EXECUTE U_GRAFIC_FILES_SELECT_BY_ID " & _
                                         " @RESIDENT_ID      = " & RESIDENT_ID_Saved.ToString & _
                                         ", @FILES_ID         = " & ID_Saved.ToString, _
                                         gConString)
            '
            daFiles.Fill(dsFiles)
            '
            If dsFiles.Tables(0).Rows.Count <= 0 Then
                ' An empty result set means the record no longer exists, for example after
                ' deletion from another window.
                MsgError("Ссылка на Графический образ документа не найдена. Обновите список Графических образов документов.", Me.Text)
                Me.Close()
                Exit Sub
            End If
            '
            '
            Dim s_TYPE_DOC As String = ""
            '
            Dim i_PS_ID As Int32 = 0
            ' These locals start at zero, so a NULL key column stays 0. CheckLevelAndGetDocDescr
            ' treats that as an absent key.
            Dim i_OPL_ID As Int32 = 0
            Dim i_SPR_ID As Int32 = 0
            Dim i_NPP As Int32 = 0
            Dim i_PD_ID As Int32 = 0
            Dim i_VO_ID As Int32 = 0
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("TYPE_DOC")) = False Then
                ' If TYPE_DOC is NULL this stays empty, which falls to the Case Else branch in
                ' CheckLevelAndGetDocDescr and disables saving.
                s_TYPE_DOC = Trim(dsFiles.Tables(0).Rows(0).Item("TYPE_DOC"))
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("PS_ID")) = False Then
                ' The Object-to-Int32 assignment relies on implicit conversion; a non-integer
                ' column value would raise an exception that the Catch below reports.
                i_PS_ID = dsFiles.Tables(0).Rows(0).Item("PS_ID")
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("OPL_ID")) = False Then
                i_OPL_ID = dsFiles.Tables(0).Rows(0).Item("OPL_ID")
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("SPR_ID")) = False Then
                i_SPR_ID = dsFiles.Tables(0).Rows(0).Item("SPR_ID")
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("NPP")) = False Then
                i_NPP = dsFiles.Tables(0).Rows(0).Item("NPP")
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("PD_ID")) = False Then
                i_PD_ID = dsFiles.Tables(0).Rows(0).Item("PD_ID")
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("VO_ID")) = False Then
                i_VO_ID = dsFiles.Tables(0).Rows(0).Item("VO_ID")
            End If
            '
            '---------------------
            '
            tbDOP_INFO.Text = CheckLevelAndGetDocDescr(s_TYPE_DOC, i_PS_ID, i_OPL_ID, i_SPR_ID, i_NPP, i_PD_ID, i_VO_ID)
            '
            '---------------------
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("PATH")) Then
                tbPath.Text = ""
            Else
                ' Assigning the path raises tbPath_TextChanged, which already rebuilds the preview
                ' and button states. The branch below adds a warning for a missing file.
                tbPath.Text = Trim(dsFiles.Tables(0).Rows(0).Item("PATH"))
                If Not File.Exists(tbPath.Text.Trim) Then
                    ' A missing file only produces a warning. The record stays open and editable,
                    ' but Check will refuse to save until a path to an existing file is entered.
                    MsgBox("Указанный файл не найден.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Else
                    BtnView.Enabled = True
                    BtnViewAs.Enabled = True
                End If
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("NAME_DOC")) Then
                CmbNameDoc.Text = ""
            Else
                ' Setting Text rather than SelectedItem keeps a stored name even when it is no
                ' longer in the reference list.
                CmbNameDoc.Text = Trim(dsFiles.Tables(0).Rows(0).Item("NAME_DOC"))
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("D_DOC")) Then
                tbD_DOC.Text = ""
            Else
                ' The date is shown as day.month.year text. Assigning it raises
                ' tbD_DOC_TextChanged, and on save the text goes through FormatDateForSQL.
                tbD_DOC.Text = (Format(CDate(dsFiles.Tables(0).Rows(0).Item("D_DOC")), "dd.MM.yyyy"))
            End If
            '
            If IsDBNull(dsFiles.Tables(0).Rows(0).Item("PRIM")) Then
                tbPrim.Text = ""
            Else
                tbPrim.Text = Trim(dsFiles.Tables(0).Rows(0).Item("PRIM"))
            End If
            '
        Catch ex As Exception
            '
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_SELECT_BY_ID: " & vbNewLine & _
                    ex.Message.ToString, Me.Text)
            '
        Finally
            '
            gConString.Close()
            '
        End Try
        '
    End Sub

    Private Sub Clear_Window()
        '
    End Sub

    ''' <summary>
    ''' Lets the user pick the file through the open dialog. The first filter group is shown by
    ''' default, so image types are offered first.
    ''' </summary>
    Private Sub BtnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFind.Click

        ' Each filter is a description|pattern pair, and several patterns within one pair are
        ' separated by semicolons.
        dlgOpenFile.Filter = _
            "Image Format (*.BMP;*.JPG;*.JPEG;*.JPE;*.GIF;*.TIF;*.PSD)|*.BMP;*.JPG;*.JPEG;*.JPE;*.GIF;*.TIF;*.PSD|" & _
            "Adobe Acrobat (*.PDF)|*.PDF|" & _
            "Microsoft Word (*.DOC)|*.DOC|" & _
            "Microsoft Excel (*.XLS)|*.XLS|" & _
            "Text Format (*.TXT;*.RTF;*.XML)|*.TXT;*.RTF;*.XML|" & _
            "All files (*.*)|*.*"
        '
        If dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The assignment raises tbPath_TextChanged, so choosing a file immediately refreshes
            ' the preview and view buttons.
            tbPath.Text = dlgOpenFile.FileName.Trim
        End If
        dlgOpenFile.Dispose()
        '
    End Sub

    ''' <summary>
    ''' The same button saves in both modes; Load gives it the "Добавить" or "Записать" caption to
    ''' match Priz_ADD.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        '
        If Priz_ADD = True Then
            AddFile()
        Else
            EditFile()
        End If
        '
    End Sub

    ''' <summary>
    ''' Shared, so the list form can call it without opening this form. It deletes the record named
    ''' by the shared RESIDENT_ID_Saved and ID_Saved after a confirmation. An RC of 0 reloads the
    ''' FrmFiles grid, and every other code only shows a message.
    ''' </summary>
    Public Shared Sub Delete_Files()
        '
        Dim dsDatasetFiles As New DataSet
        Dim daDatasetFiles As SqlDataAdapter
        '
        Dim proc_return_value As Int32
        '
        Dim i_Answer As Int32
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. MsgBox
        ' returns 1 only for OK, and any other answer exits before the database is touched.
        i_Answer = MsgBox("Вы действительно хотите удалить ссылку на графический образ документа ?", _
                                                 MsgBoxStyle.DefaultButton2 + _
                                                 MsgBoxStyle.OkCancel + _
                                                 MsgBoxStyle.Question, _
                                                 "Удаление ссылки на графический образ документа")
        '
        If i_Answer <> 1 Then Exit Sub
        '
        Try
            '
            daDatasetFiles = New SqlDataAdapter("EXECUTE U_GRAFIC_FILES_DELETE " & _
                                                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                ", @FILES_ID    = " & ID_Saved.ToString & _
                                                ", @RC          = 0", _
                                                gConString)
            '
            daDatasetFiles.Fill(dsDatasetFiles)
            '
            proc_return_value = dsDatasetFiles.Tables(0).Rows(0).Item("RC")
            '
            Select Case proc_return_value
                ' RC is read from the first row of the first result table; the procedure reports
                ' 10 for a failed delete.
                Case 10
                    MsgError("Ошибка при удалении ссылки на графический образ документа.", "Удаление ссылки на графический образ документа")
                    Exit Sub
                Case 0
                    ' Load_Grid gets 0 here, whereas insert and edit pass the affected record's
                    ' ID. The deleted record has no ID left to pass.
                    FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
                    MsgBox("Изменения внесены в базу данных.", _
                            MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                            "Удаление ссылки на графический образ документа")
                Case Else
                    ' Any code other than 0 or 10 is shown with its number, under a title meant
                    ' for the programmer.
                    MsgError("Необработанный код возврата процедуры U_GRAFIC_FILES_DELETE: " & proc_return_value.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            '
        Catch ex As Exception
            '
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_DELETE: " & ControlChars.NewLine & _
                    ex.Message.ToString, "Удаление ссылки на графический образ документа")
            '
        Finally
            '
            gConString.Close()
            '
        End Try
        '
    End Sub

    ''' <summary>
    ''' Validates only the path: it must be non-blank and name an existing file. Name, date and note
    ''' are optional because AddFile and EditFile send NULL for blank values. Focus returns to the
    ''' path box only for the blank case.
    ''' </summary>
    Private Function Check() As Boolean
        '
        Check = False
        '
        If tbPath.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите полный путь и имя файла.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            tbPath.Focus()
            Exit Function
            '
        ElseIf Not File.Exists(tbPath.Text.Trim) Then
            ' The file is checked at save time, so a file removed after it was selected is still
            ' caught here.
            Beep()
            MsgBox("Указанный файл не найден.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Exit Function
            '
        End If
        '
        Check = True
        '
    End Function

    ''' <summary>
    ''' Maps the binding level to the key or keys it requires. It returns the Read_* description of
    ''' that document, or "&lt;не определён&gt;" when the level is unknown or its key is not
    ''' positive. On a mismatch it also shows an error and disables saving. The level is compared
    ''' trimmed and upper-cased. Example: " dogovor " with SPR_ID = 5 and NPP = 0 matches DOGOVOR,
    ''' fails the NPP test, disables BtnAdd and returns the placeholder.
    ''' </summary>
    Private Function CheckLevelAndGetDocDescr( _
            ByVal pTYPE_DOC As String, _
            ByVal pPS_ID As Int32, _
            ByVal pOPL_ID As Int32, _
            ByVal pSPR_ID As Int32, _
            ByVal pNPP As Int32, _
            ByVal pPD_ID As Int32, _
            ByVal pVO_ID As Int32) As String
        '
        CheckLevelAndGetDocDescr = "<не определён>"
        '
        Select Case pTYPE_DOC.Trim.ToUpper
            '
            Case "PS".ToUpper
                ' The PS level needs only PS_ID. Other keys are not checked here, so extra
                ' non-zero keys are still passed on to AddFile.
                If pPS_ID <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_PS_by_ID(RESIDENT_ID_Saved, pPS_ID)
                End If
                '
            Case "OPLATA".ToUpper
                If pOPL_ID <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_OPLATA_by_ID(RESIDENT_ID_Saved, pOPL_ID)
                End If
                '
            Case "SPR_VAL_OPR".ToUpper
                If pVO_ID <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_SPR_VAL_OPR_by_ID(RESIDENT_ID_Saved, pVO_ID)
                End If
                '
            Case "SPR_CONFIRM".ToUpper
                If pPD_ID <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_PD_by_ID(RESIDENT_ID_Saved, pPD_ID)
                End If
                '
            Case "SPR_RUB".ToUpper
                ' This two-part key needs both values positive; Or rejects the level when either
                ' one is zero or negative.
                If pSPR_ID <= 0 Or pNPP <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_SPR_RUB_by_ID(RESIDENT_ID_Saved, pSPR_ID, pNPP)
                End If
                '
            Case "DOGOVOR".ToUpper
                If pSPR_ID <= 0 Or pNPP <= 0 Then
                    MsgError("Несоответствие уровня привязки ключевым значениям документа - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                    BtnAdd.Enabled = False
                Else
                    CheckLevelAndGetDocDescr = Read_DOGOVOR_by_ID(RESIDENT_ID_Saved, pSPR_ID, pNPP)
                End If
                '
            Case Else
                ' An unrecognised or blank level always blocks saving, whatever the keys hold.
                MsgError("Ошибка! Нет обработки уровня привязки - " & pTYPE_DOC.Trim.ToUpper, Me.Text)
                BtnAdd.Enabled = False
                '
        End Select
        '
    End Function

    Private Sub AddFile()
        '
        Dim dsDatasetFiles As New DataSet
        Dim daDatasetFiles As SqlDataAdapter
        '
        If Not Check() Then Exit Sub
        '
        Dim proc_return_value As Int32
        '
        Try
            '
            daDatasetFiles = New SqlDataAdapter("EXECUTE U_GRAFIC_FILES_INSERT " & _
                                                "@TYPE_DOC     = @pTYPE_DOC" & _
                                                ", @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                                                ", @PS_ID        = " & IIf(PS_ID > 0, PS_ID.ToString, "NULL") & _
                                                ", @OPL_ID       = " & IIf(OPL_ID > 0, OPL_ID.ToString, "NULL") & _
                                                ", @SPR_ID       = " & IIf(SPR_ID > 0, SPR_ID.ToString, "NULL") & _
                                                ", @NPP          = " & IIf(NPP > 0, NPP.ToString, "NULL") & _
                                                ", @PD_ID        = " & IIf(PD_ID > 0, PD_ID.ToString, "NULL") & _
                                                ", @VO_ID        = " & IIf(VO_ID > 0, VO_ID.ToString, "NULL") & _
                                                ", @PATH         = @pPATH" & _
                                                ", @NAME_DOC     = " & IIf(CmbNameDoc.Text.Trim.Length = 0, "NULL", "@pNAME_DOC") & _
                                                ",  @D_DOC        = " & IIf(tbD_DOC.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_DOC.Text.Trim)).ToString & _
                                                ", @PRIM         = " & IIf(tbPrim.Text.Trim.Length = 0, "NULL", "@pPRIM") & _
                                                ",  @FILES_ID     = 0" & _
                                                ", @RC           = 0", _
                                                gConString)
            ' All four parameters are always added. When a field is blank the command text holds
            ' the NULL literal instead of the placeholder, so that parameter is simply never
            ' referenced.
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pTYPE_DOC", TYPE_DOC)
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pPATH", tbPath.Text.Trim)
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pNAME_DOC", CmbNameDoc.Text.Trim)
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pPRIM", tbPrim.Text.Trim)
            '
            daDatasetFiles.Fill(dsDatasetFiles)
            '
            proc_return_value = dsDatasetFiles.Tables(0).Rows(0).Item("RC")
            '
            Select Case proc_return_value
                ' Nonzero codes show a message and leave the form as it was, so the user can
                ' retry. Codes 10, 20 and 30 come from the insert, the ID computation and the
                ' name-list insert, matching the messages.
                Case 10
                    MsgError("Ошибка при добавлении ссылки на графический образ документа.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Ошибка при добавлении наименования документа в справочник.", Me.Text)
                    Exit Sub
                ' On success the grid is reloaded with the new FILES_ID from the result row. The
                ' name list is reloaded because the insert can add a new document name to the
                ' reference list. The form stays open in add mode with the same keys.
                Case 0
                    MsgBox("Ссылка на графический образ документа добавлена в базу данных.", _
                            MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                            Me.Text)
                    FrmFiles.Load_Grid(dsDatasetFiles.Tables(0).Rows(0).Item("FILES_ID"), FrmFiles.strMDIFormForFiles)
                    CmbNameDoc.Items.Clear()
                    Read_GraficFilesNameDoc(CmbNameDoc)
                    '
                    Clear_Window()
                    tbPath.Focus()
                Case Else
                    ' A code not listed above is reported with its value, and nothing is
                    ' refreshed.
                    MsgError("Необработанный код возврата процедуры U_GRAFIC_FILES_INSERT: " & proc_return_value.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            '
            '
        Catch ex As Exception
            '
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_INSERT: " & ControlChars.NewLine & _
                    ex.Message.ToString, Me.Text)
            '
        Finally
            '
            gConString.Close()
            '
        End Try
        '
    End Sub

    ''' <summary>
    ''' Updates only path, name, date and note of record ID_Saved. The level and keys are not sent,
    ''' so the binding cannot change here. Inlining and parameters follow the same rules as AddFile.
    ''' </summary>
    Private Sub EditFile()
        '
        Dim dsDatasetFiles As New DataSet
        Dim daDatasetFiles As SqlDataAdapter
        '
        Dim proc_return_value As Int32
        '
        If Not Check() Then Exit Sub
        '
        Try
            '
            daDatasetFiles = New SqlDataAdapter("EXECUTE U_GRAFIC_FILES_UPDATE " & _
                                                "@RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                                                ", @FILES_ID     = " & ID_Saved.ToString & _
                                                ", @PATH         = @pPATH" & _
                                                ", @NAME_DOC     = " & IIf(CmbNameDoc.Text.Trim.Length = 0, "NULL", "@pNAME_DOC") & _
                                                ",  @D_DOC        = " & IIf(tbD_DOC.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_DOC.Text.Trim)).ToString & _
                                                ", @PRIM         = " & IIf(tbPrim.Text.Trim.Length = 0, "NULL", "@pPRIM") & _
                                                ",  @RC           = 0", _
                                                gConString)
            ' As in AddFile, the name and note parameters are present even when the command text
            ' uses NULL in their place.
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pPATH", tbPath.Text.Trim)
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pNAME_DOC", CmbNameDoc.Text.Trim)
            daDatasetFiles.SelectCommand.Parameters.AddWithValue("@pPRIM", tbPrim.Text.Trim)
            '
            dsDatasetFiles.Clear()
            '
            daDatasetFiles.Fill(dsDatasetFiles)
            '
            proc_return_value = dsDatasetFiles.Tables(0).Rows(0).Item("RC")
            '
            Select Case proc_return_value
                ' Code 15 means the record was not found, for example after it was deleted
                ' elsewhere. Codes 10 and 30 mirror the insert procedure's meanings.
                Case 10
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub
                Case 15
                    MsgError("Ссылка на графический образ не найдена. Обновите списочную форму.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Ошибка при добавлении наименования документа в справочник.", Me.Text)
                    Exit Sub
                ' The grid reloads on the edited record's ID, and the name list reloads in case a
                ' new name was added.
                Case 0
                    MsgBox("Изменения внесены в базу данных.", _
                            MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                            Me.Text)
                    '
                    FrmFiles.Load_Grid(ID_Saved, FrmFiles.strMDIFormForFiles)
                    CmbNameDoc.Items.Clear()
                    Read_GraficFilesNameDoc(CmbNameDoc)
                Case Else
                    ' A code not listed above is reported with its value, and the grid is not
                    ' reloaded.
                    MsgError("Необработанный код возврата процедуры U_GRAFIC_FILES_UPDATE: " & proc_return_value.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            '
            tbPath.Focus()
            '
        Catch ex As Exception
            '
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_UPDATE: " & ControlChars.NewLine & _
                    ex.Message.ToString, Me.Text)
            '
        Finally
            '
            gConString.Close()
            '
        End Try
        '
    End Sub

    ''' <summary>
    ''' Clears the selection when the box gets focus, so typing goes in at the caret instead of
    ''' replacing the whole date.
    ''' </summary>
    Private Sub tbD_DOC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.GotFocus
        '
        tbD_DOC.SelectionLength = 0
        '
    End Sub

    ''' <summary>
    ''' Enter moves to the next control in tab order. Handled stops the key from reaching the text
    ''' box itself.
    ''' </summary>
    Private Sub tbD_DOC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC.KeyDown
        '
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
        '
    End Sub

    ''' <summary>
    ''' Normalises the typed date when the user leaves the box, before save reads it.
    ''' </summary>
    Private Sub tbD_DOC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.LostFocus
        '
        FormatInputDate(tbD_DOC)
        '
    End Sub

    ''' <summary>
    ''' Runs on every text change, including the programmatic assignment made by FillFields.
    ''' </summary>
    Private Sub tbD_DOC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC.TextChanged
        '
        FiltrInputDate(tbD_DOC)
        '
    End Sub

    ''' <summary>
    ''' Enter in the note box sends focus back to the path box. Together with the handlers below,
    ''' Enter cycles through the fields.
    ''' </summary>
    Private Sub tbPrim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPrim.KeyDown
        '
        If e.KeyCode = Keys.Enter Then
            tbPath.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' Enter in the path box moves focus to the document-name list, the next field in the Enter
    ''' cycle.
    ''' </summary>
    Private Sub tbPath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPath.KeyDown
        '
        If e.KeyCode = Keys.Enter Then
            CmbNameDoc.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' Enter in the document-name list moves to the next control in tab order. Handled stops the
    ''' key from reaching the list itself.
    ''' </summary>
    Private Sub CmbNameDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameDoc.KeyDown
        '
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
        '
    End Sub

    ''' <summary>
    ''' Clears the selection when the note box gets focus, so typing does not replace the whole
    ''' note.
    ''' </summary>
    Private Sub tbPrim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPrim.GotFocus
        '
        tbPrim.SelectionLength = 0
        '
    End Sub

    ''' <summary>
    ''' Clears the selection when the name list gets focus, so typing does not replace the whole
    ''' name.
    ''' </summary>
    Private Sub CmbNameDoc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameDoc.GotFocus
        '
        CmbNameDoc.SelectionLength = 0
        '
    End Sub

    ''' <summary>
    ''' Clears the selection when the path box gets focus, so typing does not replace the whole
    ''' path.
    ''' </summary>
    Private Sub tbPath_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPath.GotFocus
        '
        tbPath.SelectionLength = 0
        '
    End Sub

    ''' <summary>
    ''' Rebuilds the preview on every change to the path, including each keystroke. The old state is
    ''' torn down first. When the path names an existing file, the view buttons are enabled and the
    ''' file is tried as an image.
    ''' </summary>
    Private Sub tbPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPath.TextChanged
        '
        BtnView.Enabled = False
        BtnViewAs.Enabled = False
        ' The image is detached before it is disposed so the PictureBox never paints a disposed
        ' image. Disposing releases the lock that Image.FromFile keeps on the file.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        PictureBox1.Hide()
        ChBSizeMode.Visible = False
        LbPreviewWidth.Text = ""
        LbPreviewHeight.Text = ""
        '
        If tbPath.Text.Trim.Length > 0 AndAlso File.Exists(tbPath.Text.Trim) Then
            '
            BtnView.Enabled = True
            BtnViewAs.Enabled = True
            '
            Try
                ' Image.FromFile throws for formats it cannot read, such as PDF. The empty Catch
                ' then leaves the preview hidden, but the view buttons stay enabled.
                PictureBox1.Image = System.Drawing.Image.FromFile(tbPath.Text.Trim)
                PictureBox1.Show()
                ChBSizeMode.Visible = True
                ' The labels show the image's pixel size, which does not depend on the current
                ' SizeMode.
                LbPreviewWidth.Text = "Width  " & PictureBox1.Image.Width.ToString
                LbPreviewHeight.Text = "Height " & PictureBox1.Image.Height.ToString
            Catch ex As Exception
            End Try
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Releases the previewed image and its file lock when the form closes.
    ''' </summary>
    Private Sub FrmFilesD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        '
    End Sub

    ''' <summary>
    ''' Passes the trimmed path and this window's handle to ShowByViewerFromReestr.
    ''' </summary>
    Private Sub BtnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnView.Click
        '
        ShowByViewerFromReestr(tbPath.Text.Trim, Me.Handle)
        '
    End Sub

    ''' <summary>
    ''' Checked shows the image at actual size, clipped to the box. Unchecked stretches it to fill
    ''' the box.
    ''' </summary>
    Private Sub ChBSizeMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChBSizeMode.CheckedChanged
        '
        If ChBSizeMode.Checked Then
            PictureBox1.SizeMode = PictureBoxSizeMode.Normal
        Else
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        End If
        '
        PictureBox1.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Clicking the preview toggles the size-mode check box, which in turn runs
    ''' ChBSizeMode_CheckedChanged.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        '
        ChBSizeMode.Checked = Not ChBSizeMode.Checked
        '
    End Sub

    ''' <summary>
    ''' A double-click on the preview toggles the size-mode check box as well.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        '
        ChBSizeMode.Checked = Not ChBSizeMode.Checked
        '
    End Sub

    ''' <summary>
    ''' Passes the trimmed path and this window's handle to OpenFileAs.
    ''' </summary>
    Private Sub BtnViewAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnViewAs.Click
        '
        OpenFileAs(tbPath.Text.Trim, Me.Handle)
        '
    End Sub

End Class
End Namespace
