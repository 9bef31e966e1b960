Imports System.Data.SqlClient

Public Class AccessType
    'Ссылки на TreeView-объекты диалога
    Private MnuParams As TreeViewExtended
    Private DocParams As TreeViewExtended
    'Данные по текущему типу
    Private typeID As String
	Public Property ID() As String
		Get
			Return typeID
		End Get
		Set(ByVal Value As String)
			typeID = Value
            ' Setting ID always reads the database and resets both checkmarks and snapshot, even
            ' when the value is unchanged.
            AccessTypeTuner()
		End Set
	End Property
    Private typeNotes As String
	Public Property Notes() As String
		Get
			Return typeNotes
		End Get
		Set(ByVal Value As String)
			typeNotes = Value
		End Set
    End Property
    ''' <summary>
    ''' Stored rows of the current type, one per withheld parameter. AccessTypeTunerSave2 compares
    ''' the trees against it and AccessTypesParamsUndoChanges writes it back, so it must hold the
    ''' state read before the user's edits.
    ''' </summary>
    Private DS_ACCESS_TYPES_PARAMS As New DataSet
    Private copyID As Integer = -1  'Признак копирования параметров: 0 - отменены все
    'параметры (чистые), > 0 - копирование параметров из типа доступа с указанным ID.
    Public ReadOnly Property isSave() As Boolean
        Get
            ' False from AccessTypesInsert until a successful AccessTypeTunerSave or
            ' AccessTypesDelete puts copyID back to -1.
            If copyID <> -1 Then Return False
            Return True
        End Get
    End Property

    '----------------------------------
    'Конструктор
    '----------------------------------
    Public Sub New(ByRef TreeMnuParams As TreeViewExtended, ByRef TreeDocParams As TreeViewExtended)
        ' The trees are kept by reference, so every later load and save reads and writes the
        ' controls the form shows.
        MnuParams = TreeMnuParams
        DocParams = TreeDocParams
        ' The constructor queries the database. A failure shows a message and leaves the menu tree
        ' unbuilt rather than throwing.
        LoadParams()
    End Sub
    '----------------------------------
    'Закрузить все параметры доступа из БД 
    '----------------------------------
    Private Sub LoadParams()
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_PARAMS_SELECT", _
                gConString)
            da.Fill(Ds)
        Catch ex As Exception 'Перехват всех исключительных ситуаций, 
            'генерируемых .NET Framework
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_PARAMS_SELECT." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
            Exit Sub
        Finally
            ' Finally closes the shared connection on every path, including the early Exit Sub.
            gConString.Close()
        End Try
        ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
        ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
        ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
        ' свою очередь содержит строки. Можно анализировать содержимое любой строки.
        'Загрузка.
        MakeTreeParams(Ds, ParamType.MnuParam, MnuParams)
    End Sub
    '----------------------------------
    'Загрузка дерева ПАРАМЕТРОВ ДОСТУПА
    '----------------------------------
    Private Sub MakeTreeParams(ByVal DS As DataSet, _
        ByVal pType As ParamType, ByRef params As TreeViewExtended)
        'Таблица
        Dim dt As New DataTable
        ' Clone copies only the columns. The tree therefore sees just the rows of pType copied in
        ' below, and the source DataSet is not changed.
        dt = DS.Tables(0).Clone
        'Заполнение строк
        Dim DRows() As DataRow = DS.Tables(0).Select("PARAM_TYPE = " & CType(pType, Integer).ToString())
        Dim row As DataRow
        For Each row In DRows
            dt.Rows.Add(row.ItemArray)
        Next
        'Настройка и загрузка дерева
        With params
            .DataSource = dt
            .KeyMember = "PARAM_ID"
            .ValueMember = "PARAM_NAME"
            .DisplayMember = "PARAM_NOTES"
            .ParentMember = "PARENT_PARAM_ID"
            .BuildTree()
        End With
    End Sub

    '===================================================================================
    'Работа с типами доступа
    '-----------------------------------------------------------------------------------
    Public Function ReadAccessTypes(ByRef cmbTypes As ComboBox) As Integer
        ' Returns 0 when loaded, 1 when the procedure returned no types, and 2 on error. The combo
        ' is cleared first, so on 1 or 2 it is left empty.
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        cmbTypes.Items.Clear()
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_SELECT " & _
                "   @TYPE_ID    =   NULL", _
                gConString)
            da.Fill(Ds)
            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.
            If Ds.Tables(0).Rows.Count <= 0 Then Return 1 'таблица пуста
            For Each row As DataRow In Ds.Tables(0).Rows
                cmbTypes.Items.Add( _
                    New ItemMy(row("TYPE_NOTES").ToString, CType(row("TYPE_ID"), Integer)))
            Next
            Return 0
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_SELECT. " & vbNewLine & ex.ToString(), "Сообщение об ошибке")
            Return 2
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Compares as text, so ID must match Id.ToString exactly, e.g. "7" and not " 7". Id is reached
    ''' through late binding, so every item must expose it. An unknown ID gives 0, the first entry.
    ''' </summary>
    Public Function GetIndexByID(ByVal ID As String, ByVal cmb As ComboBox) As Integer
        Dim i As Integer = 0
        For i = 0 To cmb.Items.Count - 1
            If cmb.Items(i).Id.ToString = ID Then
                Return i
            End If
        Next
        Return 0    'УЗ "anonymous" будет расположена в списке первой
    End Function
    'Загрузка параметров Доступа для конкретного Типа доступа, выбранного в списке
    Private Sub AccessTypeTuner()


        ' copyID decides what the trees show. At 0 the type is new with nothing withheld, so the
        ' stored rows are dropped and every menu node is checked. Above 0, typeID is switched to
        ' the source type only for the read and then put back. The trees then show the source's
        ' settings while later saves still go to this type. CType throws if typeID is not an
        ' integer string, and CStr(ireal) normalises it, e.g. " 07" comes back as "7".
        If copyID = 0 Then
            DS_ACCESS_TYPES_PARAMS.Clear()
            MnuParams.CheckAllNodes(True, Nothing, True)
        Else
            Dim ireal As Integer = CType(typeID, Integer)
            If copyID > 0 Then
                typeID = CStr(copyID)
            End If

            ReadAccessTypeTuner()
            AccessTypeTuner2(ParamType.MnuParam, MnuParams)


            typeID = CStr(ireal)
        End If
    End Sub
    Private Sub ReadAccessTypeTuner()

        ' Fill appends to the existing table named "Table", so without Clear the rows of the
        ' previous type would stay mixed in. Clear keeps the tables themselves, so after one
        ' successful read Tables.Count stays above zero even when a later read fails and leaves it
        ' empty.
        DS_ACCESS_TYPES_PARAMS.Clear()
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_PARAMS_SELECT " & _
                "   @TYPE_ID    =   @TYPE_ID", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.Fill(DS_ACCESS_TYPES_PARAMS)
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_PARAMS_SELECT." & _
                vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub
    Private Sub AccessTypeTuner2(ByVal pType As ParamType, _
        ByRef params As TreeViewExtended)
        ' Every node is checked first, then each stored row unchecks its node, so a checked node
        ' means allowed and an unchecked one withheld. Because Clear keeps tables, the Else branch
        ' runs only if no read has ever filled the DataSet.
        If DS_ACCESS_TYPES_PARAMS.Tables.Count > 0 Then
            Dim DRows() As DataRow = DS_ACCESS_TYPES_PARAMS.Tables(0).Select("PARAM_TYPE = " & CType(pType, Integer).ToString())
            params.CheckAllNodes(True, Nothing, True)
            Dim row As DataRow
            For Each row In DRows
                params.CheckAllNodes(False, params.FindNodeByTag(CType(row("PARAM_ID"), Integer)), False)
            Next
        Else
            params.CheckAllNodes(True, Nothing, True)
            MsgError("Ошибка! Невозможно определить параметры доступа для выбранного типа доступа.", "Сообщение об ошибке")
        End If
    End Sub

    ''' <summary>
    ''' A typeID of 0 means the type is not in the database yet. ACCESS_TYPES_INSERT replaces it
    ''' with the new ID before any parameter rows are written, so they attach to the new type. CDbl
    ''' throws if typeID is not numeric.
    ''' </summary>
    Public Function AccessTypeTunerSave() As Boolean
        If CDbl(typeID) = 0.0 Then
            If Not ACCESS_TYPES_INSERT(typeNotes) Then Return False
        End If
        'ЕСЛИ ПАРАМЕТРЫ ДЛЯ МЕНЮ НЕ ВСЕ ОТМЕЧЕНЫ
        If Not AccessTypeTunerSave2(ParamType.MnuParam, MnuParams) Then
            MsgError("Ошибка при сохранении параметров доступа.", "Сохранение типа доступа")
            ' Undo depends on DS_ACCESS_TYPES_PARAMS still holding the rows read before this save;
            ' the snapshot is refreshed only after both trees succeed.
            AccessTypesParamsUndoChanges()
            Return False
        End If
        'ЕСЛИ ПАРАМЕТРЫ ДЛЯ ОБЪЕКТОВ ДОКУМЕНТОВ НЕ ВСЕ ОТМЕЧЕНЫ
        If Not AccessTypeTunerSave2(ParamType.DocParam, DocParams) Then
            MsgError("Ошибка при сохранении параметров доступа.", "Сохранение типа доступа")
            AccessTypesParamsUndoChanges()
            Return False
        End If
        ' Refreshing here makes the next save compare against what was just written, not against
        ' the pre-edit or copy-source rows.
        ReadAccessTypeTuner()
        copyID = -1
        Return True
    End Function
    ''' <summary>
    ''' Brings the stored rows in line with one tree. A stored row is deleted when its node is now
    ''' checked, and also when its parent node is unchecked even if the node itself stays unchecked.
    ''' Rows whose node is not in the tree are left alone. Then every node SelectNotCheckedNodes
    ''' returns is inserted, whether or not it was already stored. The first failing call stops the
    ''' loop and leaves earlier changes in the database for the caller to undo.
    ''' </summary>
    Private Function AccessTypeTunerSave2(ByVal pType As ParamType, ByRef params As TreeViewExtended) As Boolean
        If DS_ACCESS_TYPES_PARAMS.Tables.Count > 0 Then
            Dim DRows() As DataRow = DS_ACCESS_TYPES_PARAMS.Tables(0).Select("PARAM_TYPE = " & CType(pType, Integer).ToString())
            Dim nod As TreeNode
            Dim row As DataRow
            For Each row In DRows
                nod = params.FindNodeByTag(CType(row("PARAM_ID"), Integer))
                If Not nod Is Nothing Then
                    If nod.Checked AndAlso Not ACCESS_TYPES_PARAMS_DELETE(CStr(row("PARAM_ID"))) Then
                        Return False
                    End If
                    If Not (nod.Parent Is Nothing) AndAlso Not nod.Parent.Checked AndAlso Not ACCESS_TYPES_PARAMS_DELETE(CStr(row("PARAM_ID"))) Then
                        Return False
                    End If
                End If
            Next
        End If
        Dim nots() As String = params.SelectNotCheckedNodes()
        Dim str As String
        For Each str In nots
            If Not ACCESS_TYPES_PARAMS_INSERT(str) Then
                Return False
            End If
        Next
        Return True
    End Function
    Private Function ACCESS_TYPES_PARAMS_INSERT(ByVal ParamID As String) As Boolean
        'Возвращает True - в случае успеха, False - в противном случае
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры

        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_PARAMS_INSERT " & _
                "   @TYPE_ID    =   @TYPE_ID" & _
                ",    @PARAM_ID   =   @PARAM_ID" & _
                ",   @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.SelectCommand.Parameters.AddWithValue("@PARAM_ID", ParamID.Trim())
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True

                Case 10
                    ' ошибка INSERT
                    Return False

                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_PARAMS_INSERT: " & ret_code.ToString(), "Сообщение для программиста")
                    Return False

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_PARAMS_INSERT." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
        ' Reached only after an exception, since every RC branch returns earlier. An empty last
        ' result set also lands here, because Rows(0) throws.
        Return False
    End Function
    Private Function ACCESS_TYPES_PARAMS_DELETE(ByVal ParamID As String) As Boolean
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        Dim paramValue As Object 'Значение параметра @PARAM_ID
        ' Only a zero-length ParamID becomes NULL, and AccessTypesParamsUndoChanges passes "" for
        ' this. A blank like "  " is not NULL; it is trimmed and sent as an empty string.
        If ParamID.Length > 0 Then
            paramValue = ParamID.Trim()
        Else
            paramValue = DBNull.Value
        End If
        ' Default result. Every Exit Function and the Catch path return this False.
        ACCESS_TYPES_PARAMS_DELETE = False
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_PARAMS_DELETE " & _
                "   @TYPE_ID    =   @TYPE_ID" & _
                ",    @PARAM_ID =   @PARAM_ID" & _
                ",   @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.SelectCommand.Parameters.AddWithValue("@PARAM_ID", paramValue)
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True

                Case 30
                    ' ошибка DELETE 
                    Exit Function

                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_PARAMS_DELETE: " & ret_code.ToString(), "Сообщение для программиста")
                    Exit Function

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_PARAMS_DELETE." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Public Function AccessTypesDelete() As Boolean
        ' ID 0 never reaches the delete procedure. Per the comment below it is the anonymous
        ' group, and it is also the ID a type from AccessTypesInsert has until saved. In both
        ' cases only the pending copy state is dropped.
        If CDbl(typeID) = 0.0R Then
            copyID = -1
            Return True 'Попытка удалить группу УЗ "anonymous"
        End If
        If ACCESS_TYPES_DELETE(1) Then 'Удаляет тип доступа, если он не назначен УЗ.
            'В противном случае выдает предупреждающее сообщение.
            copyID = -1
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' TypeDel 1 asks the procedure to refuse when user accounts hold the type, which it reports as
    ''' 50. After the user confirms, the call repeats with 0. Each nested call runs its own Finally,
    ''' and closing an already closed SqlConnection does nothing.
    ''' </summary>
    Private Function ACCESS_TYPES_DELETE(ByVal TypeDel As Integer) As Boolean
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        ACCESS_TYPES_DELETE = False
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_DELETE " & _
                "   @TYPE_ID    =   @TYPE_ID" & _
                ",    @TYPE_DEL   =   @TYPE_DEL" & _
                ",    @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.SelectCommand.Parameters.AddWithValue("@TYPE_DEL", TypeDel)
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True
                Case 30
                    ' ошибка DELETE 
                    Exit Function
                Case 50
                    Dim i As Integer = MsgExclamation("Данный тип доступа присвоен пользователям. Продолжить удаление?", "Удаление типа доступа")
                    If i = MsgBoxResult.Yes Then
                        ' The result of the forced delete is returned as is.
                        Return ACCESS_TYPES_DELETE(0)
                    End If
                    Exit Function
                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_DELETE: " & ret_code.ToString(), "Сообщение для программиста")
                    Exit Function

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_DELETE." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    'копирует параметры доступа.
    Public Function AccessTypesInsert(ByVal _TypeNotes As String, ByVal _copyID As String) As Boolean
        'Если название типа доступа не уникально, то выдается предупреждающее сообщение
        If Not ACCESS_TYPES_CHECK_NOTES(_TypeNotes) Then Return False
        ' Prepares a new type in memory only; nothing is inserted until AccessTypeTunerSave. An
        ' empty _copyID means start clean (0); otherwise it must parse as Integer or CType throws.
        ' The fields are written directly rather than through ID, so the trees are not reloaded
        ' here.
        If _copyID.Length > 0 Then
            copyID = CType(_copyID, Integer)
        Else
            copyID = 0
        End If
        typeID = CStr(0) 'заменяется на фактическое значение, если добавление успешно
        typeNotes = _TypeNotes
        Return True
    End Function
    Private Function ACCESS_TYPES_INSERT(ByVal notesText As String) As Boolean
        'Возвращает True - в случае успеха, False - в противном случае
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        ACCESS_TYPES_INSERT = False
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_INSERT " & _
                "   @TYPE_NOTES =   @TYPE_NOTES" & _
                ",    @TYPE_ID    =   0" & _
                ",   @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_NOTES", notesText.Trim())
            ' RC and the new TYPE_ID come from the same last-table row, and typeID is overwritten
            ' from it before RC is examined. A NULL TYPE_ID makes Convert.ToInt32 throw, which
            ' ends in the Catch.
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))
            ' Определение кода ID последней таблицы-результата

            typeID = CStr(Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("TYPE_ID")))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True
                Case 10
                    ' ошибка INSERT
                    MsgError("Ошибка при добавлении информации в таблицу типов доступа.", "Добавление типа доступа")
                    Exit Function
                Case 40
                    ' ошибка проверки существования
                    MsgError("Тип доступа с таким названием уже существует.", "Добавление типа доступа")
                    Exit Function
                Case 70
                    ' ошибка определения ID
                    MsgError("Ошибка при добавлении информации в таблицу типов доступа.", "Добавление типа доступа")
                    Exit Function
                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_INSERT: " & ret_code.ToString(), "Сообщение для программиста")
                    Exit Function

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_INSERT." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
    Public Function AccessTypeUpdate(ByVal _TypeNotes As String) As Boolean
        ' For ID 0 nothing is written. The name is only checked for uniqueness and kept in
        ' typeNotes, where ACCESS_TYPES_INSERT later reads it for a pending new type.
        If CDbl(typeID) = 0.0R Then
            'Попытка редактирования группы УЗ "anonymous"
            'Обновить может только название типа доступа
            If ACCESS_TYPES_CHECK_NOTES(_TypeNotes) Then
                typeNotes = _TypeNotes
                Return True
            End If
            Return False
        End If
        If ACCESS_TYPES_UPDATE(_TypeNotes) Then
            typeNotes = _TypeNotes
            Return True
        End If
        Return False
    End Function
    Private Function ACCESS_TYPES_UPDATE(ByVal notesText As String) As Boolean
        'Возвращает True - в случае успеха, False - в противном случае
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        ' When the Catch runs the function ends without a Return, which yields False for a
        ' Boolean.
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_UPDATE " & _
                "   @TYPE_ID    =   @TYPE_ID" & _
                ",    @TYPE_NOTES =   @TYPE_NOTES" & _
                ",    @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.SelectCommand.Parameters.AddWithValue("@TYPE_NOTES", notesText.Trim())
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True
                Case 20
                    ' ошибка UPDATE
                    MsgError("Ошибка при обновлении информации таблицы типов доступа.", "Обновление типа доступа")
                    Return False
                Case 40
                    ' ошибка проверки существования
                    MsgError("Тип доступа с таким названием уже существует.", "Обновление типа доступа")
                    Return False
                Case 60
                    ' ошибка проверки существования
                    MsgError("Ошибка при обновлении информации таблицы типов доступа." & ControlChars.CrLf & "Информация не найдена.", "Обновление типа доступа")
                    Return False

                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_UPDATE: " & ret_code.ToString(), "Сообщение для программиста")
                    Return False

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_UPDATE." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()   'закрытие объекта подключения к БД
        End Try
    End Function
    Private Function ACCESS_TYPES_CHECK_NOTES(ByVal notesText As String) As Boolean
        'Возвращает True - в случае успеха, False - в противном случае
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        ACCESS_TYPES_CHECK_NOTES = False
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_CHECK_NOTES " & _
                "   @TYPE_NOTES =   @TYPE_NOTES" & _
                ",    @RC         =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_NOTES", notesText.Trim())
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True

                Case 40
                    ' ошибка проверки существования
                    MsgError("Тип доступа с таким названием уже существует.", "Проверка уникальности названия типа доступа")
                    Exit Function

                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError( _
                        "Необработанный код возврата процедуры U_ACCESS_TYPES_CHECK_NOTES: " & _
                        ret_code.ToString(), "Сообщение для программиста")
                    Exit Function

            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_CHECK_NOTES." & vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()   'закрытие объекта подключения к БД
        End Try
    End Function
    ''' <summary>
    ''' Deletes with an empty ParamID, which reaches the procedure as NULL. It then reinserts each
    ''' snapshot row under the current typeID. Tables(0) is read without checking Tables.Count, so
    ''' at least one earlier ReadAccessTypeTuner must have filled the DataSet.
    ''' </summary>
    Private Function AccessTypesParamsUndoChanges() As Boolean
        If Not ACCESS_TYPES_PARAMS_DELETE("") Then Return False
        Dim row As DataRow
        For Each row In DS_ACCESS_TYPES_PARAMS.Tables(0).Rows
            If Not ACCESS_TYPES_PARAMS_INSERT(CStr(row("PARAM_ID"))) Then
                Return False
            End If
        Next
        Return True
    End Function

    '===================================================================================
    'Процедуры сохранения параметров доступа для типа доступа 
    '-----------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------
    'Проверка параметров доступа. Возвращает True - в случае успеха
    'False - в противном случае
    '-----------------------------------------------------------------------------------
    Public Function AccessTypesParamsCheck() As Boolean
        'Старший байт (в шестнадцатеричной системе) кодирует тип параметра доступа из текущего
        'дерева. Возможные значения:
        ' 01 - пункт меню;
        ' 02 - вкладка в меню;
        ' 03 - объект вкладки
        ' 04 - объект определений документов
        'При этом таблица PARAM_TYPES в базе данных буде содержать коды (строки):
        ' 1 - пункт меню;
        ' 2 - вкладка в меню;
        ' 3 - объект вкладки
        ' 4 - объект определений документов

        'Новый состав массива: в каждом байте (начиная со старшего) находится код параметра.
        'Код сформирован по принципу со старшему байту (в шестнадцатеричной сист. исчисления)
        'кодируется тип параметра доступа из текущего дерева. Возможные значения старшего байта:
        ' 01 - пункт меню;
        ' 02 - вкладка в меню;
        ' 03 - объект вкладки
        ' 04 - объект определений документов
        'Соответственно, в таблице PARAM_TYPES (база данных) идентификаторы типов параметров модернизированны.
        'Старший байт кода соответствует ID из таблицы PARAM_TYPES - ровно на 1 меньше.
        'Вводится для того, чтобы иметь тип параметра 0x00 (равен нулю) при идеинтификации свойств
        'Анонимного пользователя.

        Dim mnuNodes As String() = MnuParams.SelectNotCheckedNodes()
        ' Builds the withheld list from both trees as an ascending, comma-terminated string. For
        ' example, unchecked IDs "33", "5", "17" give "5,17,33,". Sorting as integers makes the
        ' same set give the same text whatever the tree order; as strings "17" would come before
        ' "5". With no unchecked nodes the list is "". Each ID must parse as Integer, or CType
        ' throws before any database call.
        Dim docNodes As String() = DocParams.SelectNotCheckedNodes()
        Dim i As Integer() = _
            New Integer(mnuNodes.Length + _
            docNodes.Length - 1) {}
        Dim mI As Integer = -1

        For Each str As String In mnuNodes
            mI += 1
            i(mI) = CType(str, Integer)
        Next
        For Each str As String In docNodes
            mI += 1
            i(mI) = CType(str, Integer)
        Next

        'Сортировка массива (по возрастанию) и формирование строки
        Dim str_array As String = ""
        If i.Length <> 0 Then
            Array.Sort(i)
            For Each num As Integer In i
                str_array += num.ToString().Trim() + ","
            Next
        End If

        If ACCESS_TYPES_PARAMS_CHECK(str_array) Then Return True
        Return False
    End Function

    '-------------------------------------------------------------------------------------------
    'проверка доступных параметров доступа на наличие повторений. Возвращает True в случае успеха,
    'False в противном случае
    '-------------------------------------------------------------------------------------------
    Private Function ACCESS_TYPES_PARAMS_CHECK(ByVal strParams As String) As Boolean
        'Возвращает True - в случае успеха, False - в противном случае
        Dim da As SqlDataAdapter 'Адаптер команд SQL
        ' RC 40 means another type already withholds exactly this list. Its name is read from
        ' TYPE_NOTES in the same last row. The function returns False on every path but 0, so the
        ' caller must not save after a match.
        Dim Ds As New DataSet    'Набор данных для приема из БД
        Dim ret_code As Integer  'Код возврата хранимой процедуры
        ACCESS_TYPES_PARAMS_CHECK = False
        Try
            da = New SqlDataAdapter( _
                "EXECUTE U_ACCESS_TYPES_PARAMS_CHECK " & _
                "   @TYPE_ID        =   @TYPE_ID" & _
                ",    @PARAMS_LIST    =   @PARAMS_LIST" & _
                ",    @TYPE_NOTES     =   NULL" & _
                ",    @RC             =   0", _
                gConString)
            da.SelectCommand.Parameters.AddWithValue("@TYPE_ID", typeID.Trim())
            da.SelectCommand.Parameters.AddWithValue("@PARAMS_LIST", strParams.Trim())
            da.Fill(Ds)

            ' Идеальное место, чтобы ознакомиться со структурой полученного набора 
            ' данных (ds). Смотреть в окне локальных переменных. Видно, что контейнер
            ' DataSet дожен содержать таблицу (DataTable) с именем "Table", которая в 
            ' свою очередь содержит строки. Можно анализировать содержимое любой строки.

            ' На данном этапе, для определения возвращаемого кода воспользуемся
            ' таблицей, расположенной последней в контейнере. Соглашение: если в контейнере
            ' находятся и выходные данные и код возврата - код таблица всегда последняя.

            ' Определение кода возврата
            ' Для этого обращение к последней таблице

            ret_code = Convert.ToInt32(Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("RC"))

            ' Обработка результатов согласно кодам возврата

            Select Case ret_code

                Case 0
                    ' операция выполнена успешно
                    Return True

                Case 40
                    ' ошибка проверки существования
                    Dim i As Integer = _
                        MsgExclamation( _
                            "Тип доступа с заданными параметрами уже существует: " & _
                            ControlChars.CrLf & Ds.Tables(Ds.Tables.Count - 1).Rows(0).Item("TYPE_NOTES") & _
                            ControlChars.CrLf + ControlChars.CrLf + "Вернуть прежние настройки типа доступа?", _
                            "Сохранение типа доступа")
                    If i = MsgBoxResult.Yes Then
                        ' Reloads with the current copyID, discarding the user's edits. A pending
                        ' copy shows the source type again, and a pending clean type goes back to
                        ' all checked.
                        AccessTypeTuner()
                    End If
                    Return False

                Case Else
                    ' обработ_ка необработанных кодов возврата
                    MsgError( _
                        "Необработанный код возврата процедуры U_ACCESS_TYPES_PARAMS_CHECK: " & _
                        ret_code.ToString(), "Сообщение для программиста")
                    Exit Function

            End Select

        Catch ex As Exception
            MsgError( _
                "Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_PARAMS_CHECK." & _
                vbNewLine & ex.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function
#Region " пузырьковая сортировка "
    '-------------------------------------------------------------------------------------------
    'пузырьковая сортировка
    '-------------------------------------------------------------------------------------------
    Private Sub BubbleSort(ByRef pstrArray() As String)
        Dim blnSwapped As Boolean
        Dim lngI As Long
        Dim intUpper As Integer = UBound(pstrArray)

        Do
            blnSwapped = False
            For lngI = 0 To intUpper - 1
                If pstrArray(lngI) > pstrArray(lngI + 1) Then
                    blnSwapped = True
                    Dim strHold As String = pstrArray(lngI)
                    pstrArray(lngI) = pstrArray(lngI + 1)
                    pstrArray(lngI + 1) = strHold
                End If
            Next
        Loop While blnSwapped
    End Sub

#End Region
End Class
