''' <summary>
''' Reads and changes which access type is assigned to each user through stored procedures on the
''' shared connection gConString, and fills a combo box with the available types.
''' UsersAccessTypesSave decides between deleting and inserting from the new and old type IDs. The
''' private procedure wrappers map the returned RC code against AT_Error. Each database method
''' closes gConString in its Finally block, even after a Return. Database errors are shown through
''' MsgError instead of being thrown.
''' </summary>
Public Enum AT_Error
    OK = 0
    Insert = 10
    Update = 20
    Delete = 30
    Doubling = 40
    Reference = 50
    ExistsInf = 60
    CalcID = 70
End Enum

Public Enum ParamType
    MnuParam = 0
    DocParam = 1
End Enum

Public Class UsersAccessTypes
    ''' <summary>
    ''' Returns the user-to-type rows. On an exception it shows the message and returns Nothing,
    ''' because no value is assigned on that path.
    ''' </summary>
    Public Function ReadUsersAccessTypes() As DataTable
        Dim DA As SqlClient.SqlDataAdapter
        Dim oTbl As New DataTable
        Try
            DA = New SqlClient.SqlDataAdapter("U_ACCESS_TYPES_USERS_SELECT", gConString)
            DA.Fill(oTbl)
            Return oTbl
        Catch objExect As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_USERS_SELECT." + vbCrLf + objExect.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' "0" means no type. New "0" with old "3" deletes the assignment. New "0" with old "" returns
    ''' True without touching the database. Any other new value, including an empty one, goes to the
    ''' insert procedure whatever the old value was.
    ''' </summary>
    Public Function UsersAccessTypesSave(ByVal UserID As String, ByVal NewTypeID As String, ByVal OldTypeID As String) As Boolean
        If NewTypeID = "0" Then
            If OldTypeID <> "" Then
                Return ACCESS_TYPES_USERS_DELETE(UserID)
            End If
        Else
            Return ACCESS_TYPES_USERS_INSERT(UserID, NewTypeID)
        End If
        Return True
    End Function

    Private Function ACCESS_TYPES_USERS_DELETE(ByVal UserID As String) As Boolean
        Dim ActionResult As Integer
        Dim SDA As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim CommandSQL As String
        ' Preset to False, so every path that does not reach Return True yields False, including
        ' caught exceptions.
        ACCESS_TYPES_USERS_DELETE = False
        Try
            CommandSQL = "EXECUTE U_ACCESS_TYPES_USERS_DELETE" + _
                         "    @USER_ID    =   @pUserID" + _
                         ",    @RC         =   0"
            SDA = New SqlClient.SqlDataAdapter(CommandSQL, gConString)
            SDA.SelectCommand.Parameters.AddWithValue("@pUserID", UserID.Trim)
            SDA.Fill(ds)
            ' RC is read from the first row of the last result set, so any earlier result sets the
            ' procedure returns are ignored. An empty last set throws here and ends in the Catch.
            ActionResult = Convert.ToInt32(ds.Tables(ds.Tables.Count - 1).Rows(0)("RC"))
            Select Case ActionResult
                Case AT_Error.OK
                    Return True
                ' The Delete code returns False without a message.
                Case AT_Error.Delete
                Case Else
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_USERS_DELETE: " + ActionResult.ToString, "Сообщение для программиста")
            End Select
        Catch objExect As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_USERS_DELETE." + vbCrLf + objExect.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    Private Function ACCESS_TYPES_USERS_INSERT(ByVal UserID As String, ByVal TypeID As String) As Boolean
        Dim ActionResult As Integer
        Dim SDA As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim CommandSQL As String
        ' Preset to False for the same reason as in the delete wrapper.
        ACCESS_TYPES_USERS_INSERT = False
        Try
            CommandSQL = "EXECUTE U_ACCESS_TYPES_USERS_INSERT" + _
                         "    @USER_ID    =   @pUserID" + _
                         ",    @TYPE_ID    =   @pTypeID" + _
                         ",    @RC         =   0"
            SDA = New SqlClient.SqlDataAdapter(CommandSQL, gConString)
            SDA.SelectCommand.Parameters.AddWithValue("@pUserID", UserID.Trim)
            SDA.SelectCommand.Parameters.AddWithValue("@pTypeID", TypeID.Trim)
            SDA.Fill(ds)
            ActionResult = Convert.ToInt32(ds.Tables(ds.Tables.Count - 1).Rows(0)("RC"))
            Select Case ActionResult
                Case AT_Error.OK
                    Return True
                ' Insert and Update codes return False without a message; only OK counts as
                ' success.
                Case AT_Error.Insert, _
                     AT_Error.Update
                Case Else
                    MsgError("Необработанный код возврата процедуры U_ACCESS_TYPES_USERS_INSERT: " + ActionResult.ToString, "Сообщение для программиста")
            End Select
        Catch objExect As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_ACCESS_TYPES_USERS_INSERT." + vbCrLf + objExect.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when types were loaded, 1 when the table is empty (the combo then holds only the
    ''' placeholder), and 2 on an error.
    ''' </summary>
    Public Function ReadAccessTypes1(ByRef cmbTypes As ComboBox) As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim dbrTypes As DataRow

        cmbTypes.Items.Clear()
        Try
            DA = New SqlClient.SqlDataAdapter("EXECUTE ACCESS_TYPES_SELECT" + _
                                              "    @TYPE_ID    =   NULL", _
                                              gConString)
            DA.Fill(ds)
            ' The placeholder goes first with ID 0, the same value UsersAccessTypesSave treats as
            ' no type.
            cmbTypes.Items.Add(New ItemMy("<   Нет типа доступа   >", 0))
            If ds.Tables(0).Rows.Count > 0 Then
                For Each dbrTypes In ds.Tables(0).Rows
                    cmbTypes.Items.Add(New ItemMy(dbrTypes("TYPE_NOTES").ToString, CInt(dbrTypes("TYPE_ID"))))
                Next dbrTypes
            Else
                Return 1
            End If
            Return 0
        Catch objExect As Exception
            MsgError("Ошибка чтения информации из таблицы типов доступа." + vbCrLf + objExect.ToString, "Сообщение об ошибке")
            Return 2
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Linear search comparing each item's Id, as text, with ID. ID "7" matches an item with Id 7.
    ''' When nothing matches it returns 0, which after ReadAccessTypes1 selects the no-type
    ''' placeholder.
    ''' </summary>
    Public Function GetIndexByID1(ByVal ID As String, ByVal cmb As ComboBox) As Integer
        Dim Idx As Integer

        For Idx = 0 To cmb.Items.Count - 1
            If (cmb.Items(Idx).Id).ToString = ID Then
                Return Idx
            End If
        Next Idx
        Return 0
    End Function
End Class
