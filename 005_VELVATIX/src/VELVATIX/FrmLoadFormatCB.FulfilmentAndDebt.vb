' Sends fulfilment and debt-change rows, each tied to a PS_ID, to SQL Server stored procedures,
' and lets the user choose a temporary folder. Each of the three Migrate functions builds a
' stored-procedure command on the shared gConString connection, checks the raw string fields,
' attaches parameters through the MakeParameter helpers and logs every problem through WriteError.
' The procedure runs only when every check passed, and its @RC output becomes the return value. A
' Finally block closes the shared connection on every path. A return of 0 means success or a
' skipped row; 1 means an exception; any other value is a local check code or a procedure code.
Imports System.Xml.Schema
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Загрузка типизированного мемориального ордера"

    Private Function MigrateISPOLNEN_to_SQL( _
        ByVal intPS_ID As Integer, _
        ByVal Kvalk As String, _
        ByVal SumK As String, _
        ByVal D_Ispolnen As String, _
        ByVal KodIspolnen As String, _
        ByVal ValkIspolnen As String, _
        ByVal SumIspolnen As String, _
        ByVal TxT As String) As Integer

        Dim sc As SqlCommand
        ' err collects the failure codes. Each failed check overwrites it, so the last failure
        ' checked wins, but every failure is still logged.
        Dim err As Integer = 0
        Dim dErr, convResult As Integer
        Try
            Try

                sc = New SqlClient.SqlCommand
                sc.CommandType = CommandType.StoredProcedure
                sc.CommandText = "U_ISPOLNEN_LOAD_XML_CB"
                sc.Connection = gConString
                ' @RC is an output-only int parameter with no initial value. It is read back after
                ' ExecuteNonQuery to learn the procedure's result.
                sc.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))
                sc.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                sc.Parameters.Add(New SqlClient.SqlParameter("@PS_ID", intPS_ID))

                ' When the code is missing, @KODZ is left off the command but the checks go on, so
                ' one pass logs every missing field of the row.
                If IsNothing(KodIspolnen) Then
                    err = 220
                    WriteError("Загрузка Исполнения: Отсутствует Код основания изменения задолженности.")
                ElseIf KodIspolnen.Trim.Length = 0 Then
                    err = 220
                    WriteError("Загрузка Исполнения: Отсутствует Код основания изменения задолженности.")
                Else
                    sc.Parameters.Add(New SqlClient.SqlParameter("@KODZ", KodIspolnen.Trim))
                End If

                If IsNothing(D_Ispolnen) Then
                    err = 260
                    WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                Else
                    ' A blank date or the literal "ВСЕГО" (compared in upper case on both sides)
                    ' marks a row that is skipped. err is forced to 0 and the procedure is never
                    ' called, even if the code check above had already set 220.
                    If D_Ispolnen.Trim.Length = 0 Or D_Ispolnen.Trim.ToUpper = "ВСЕГО".ToUpper Then
                        err = 0
                        Exit Try
                    End If
                    ' The helper receives the command and the parameter name. Its return value 1
                    ' means empty, 2 means later than today and 3 means outside the SQL
                    ' smalldatetime range. Any other value leaves err as it was.
                    dErr = MakeParameterSmallDateTime_FromString(sc, "@D_DOC", D_Ispolnen, True, True)
                    Select Case dErr
                        Case 1
                            err = 260
                            WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                        Case 2
                            err = 270
                            WriteError("Загрузка Исполнения: Дата оформления документа, подтверждающего исполнение обязательств иным способом больше текушей даты.")
                        Case 3
                            'В SQL не входят границы date
                            err = 275
                            WriteError("Загрузка Исполнения: Дата оформления документа, подтверждающего исполнение обязательств иным способом должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Ispolnen)
                    End Select

                End If

                ' A helper result of 1 is treated as a missing currency code.
                convResult = MakeParameterString_FromString(sc, "@VALK", ValkIspolnen, True, False, 0)
                If convResult = 1 Then
                    err = 200
                    WriteError("Загрузка Исполнения: Отсутствует код валюты цены кредитного договора.")
                End If

                ' The amount comes from SumIspolnen; the SumK argument is not what is sent as
                ' @SUMK.
                convResult = MakeParameterDecimal_FromString(sc, "@SUMK", SumIspolnen, True)
                If convResult = 1 Then
                    err = 280
                    WriteError("Загрузка Исполнения: Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If

                ' The result is ignored, so an empty or bad note never blocks the load.
                convResult = MakeParameterString_FromString(sc, "@PRIM", TxT, False, False, 100)

                sc.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))

                ' For example, a row with no code and no currency logs both messages and ends with
                ' err = 200. The command is not executed and 200 is returned.
                If err = 0 Then
                    ' The shared connection is opened only here, after every check has passed, so
                    ' rows that fail validation never touch the database.
                    gConString.Open()
                    sc.ExecuteNonQuery()
                    ' The procedure's result code replaces err and is returned as is. Only the
                    ' codes listed below get a specific message.
                    err = Convert.ToInt32(sc.Parameters("@RC").Value)
                    Select Case err
                        Case 2
                            WriteError("Загрузка Исполнения: ПС не найден.")
                        Case 10
                            WriteError("Загрузка Исполнения: ошибка при загрузке.")
                        Case 20
                            WriteError("Загрузка Исполнения: ошибка вычисления интендификатора Исполнения.")
                        Case 40
                            WriteError("Загрузка Исполнения: код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                        Case 47
                            WriteError("Загрузка Исполнения: код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валют в предыдущих условиях кредитного договора: " & ValkIspolnen)
                        Case 60
                            WriteError("Загрузка Исполнения: код основания изменения задолженности отсутствует в справочнике: " & KodIspolnen)
                        Case 100
                            WriteError("Загрузка Исполнения: ошибка при регистрации события.")
                        ' 0 is success and is not logged; any other value falls to Case Else and
                        ' is logged as unhandled.
                        Case 0
                        Case Else
                            WriteError("Необработанный код возврата процедуры U_ISPOLNEN_LOAD_XML_CB: " & err.ToString)
                    End Select
                End If
            Catch ex As Exception
                ' 1 does not clash with any local check code or any procedure code handled here,
                ' so callers can tell an exception apart.
                err = 1
                WriteError("Ошибка при загрузке Исполнения: " & vbCrLf & ex.Message.ToString)
                Exit Try
            End Try
        Finally
            ' This runs also after the early Exit Try for skipped rows, when the connection was
            ' never opened. Closing an already closed SqlConnection does not throw.
            gConString.Close()
        End Try
        Return err
    End Function

    Private Function MigratePS_IZMEN_ZADOL_to_SQL( _
    ByVal intPS_ID As Integer, _
    ByVal Kvalk As String, _
    ByVal SumK As String, _
    ByVal D_Ispolnen As String, _
    ByVal KodIspolnen As String, _
    ByVal ValkIspolnen As String, _
    ByVal SumIspolnen As String, _
    ByVal TxT As String) As Integer

        Dim sc As SqlCommand
        Dim err As Integer = 0
        Dim dErr, convResult As Integer
        Try
            Try

                sc = New SqlClient.SqlCommand
                sc.CommandType = CommandType.StoredProcedure

                sc.CommandText = "U_PS_IZMEN_ZADOL_LOAD_XML_CB"
                sc.Connection = gConString
                sc.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))
                sc.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                sc.Parameters.Add(New SqlClient.SqlParameter("@PS_ID", intPS_ID))

                If IsNothing(KodIspolnen) Then
                    err = 220
                    WriteError("Загрузка Изменения задолженности: Отсутствует Вид изменения задолженности.")
                ElseIf KodIspolnen.Trim.Length = 0 Then
                    err = 220
                    WriteError("Загрузка Изменения задолженности: Отсутствует Вид изменения задолженности.")
                Else
                    ' This procedure takes the code as @KOD, not @KODZ as in the fulfilment load.
                    sc.Parameters.Add(New SqlClient.SqlParameter("@KOD", KodIspolnen.Trim))
                End If

                If IsNothing(D_Ispolnen) Then
                    err = 260
                    WriteError("Загрузка Изменения задолженности: Отсутствует дата изменения задолженности.")
                Else
                    ' A blank or "ВСЕГО" date skips the row with a return of 0, the same way as in
                    ' the fulfilment load.
                    If D_Ispolnen.Trim.Length = 0 Or D_Ispolnen.Trim.ToUpper = "ВСЕГО".ToUpper Then
                        err = 0
                        Exit Try
                    End If
                    ' The same helper result codes 1/2/3 become 260/270/275.
                    dErr = MakeParameterSmallDateTime_FromString(sc, "@D_IZM", D_Ispolnen, True, True)
                    Select Case dErr
                        Case 1
                            err = 260
                            WriteError("Загрузка Изменения задолженности: Отсутствует дата изменения задолженности.")
                        Case 2
                            err = 270
                            WriteError("Загрузка Изменения задолженности: Дата изменения задолженности больше текушей даты.")
                        Case 3
                            'В SQL не входят границы date
                            err = 275
                            WriteError("Загрузка Изменения задолженности: Дата изменения задолженности должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Ispolnen)
                    End Select

                End If

                convResult = MakeParameterString_FromString(sc, "@VALK", ValkIspolnen, True, False, 0)
                If convResult = 1 Then
                    err = 200
                    WriteError("Загрузка Изменения задолженности: Отсутствует код валюты цены кредитного договора.")
                End If

                convResult = MakeParameterDecimal_FromString(sc, "@SUMK", SumIspolnen, True)
                If convResult = 1 Then
                    err = 280
                    WriteError("Загрузка Изменения задолженности: Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If

                convResult = MakeParameterString_FromString(sc, "@PRIM", TxT, False, False, 100)

                sc.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))

                ' The procedure runs only when no check above set err.
                If err = 0 Then
                    gConString.Open()
                    sc.ExecuteNonQuery()
                    err = Convert.ToInt32(sc.Parameters("@RC").Value)
                    Select Case err
                        Case 2
                            WriteError("Загрузка Изменения задолженности: ПС не найден.")
                        Case 10
                            WriteError("Загрузка Изменения задолженности: ошибка при загрузке.")
                        Case 20
                            WriteError("Загрузка Изменения задолженности: ошибка вычисления интендификатора Изменения задолженности.")
                        Case 40
                            WriteError("Загрузка Изменения задолженности: код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                        ' Code 50 here plays the part that code 47 plays in the fulfilment load: a
                        ' currency that matches neither the deal record nor earlier contract
                        ' terms.
                        Case 50
                            WriteError("Загрузка Изменения задолженности: Код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валюты в предыдущих условиях кредитного договора: " & ValkIspolnen)
                        Case 100
                            WriteError("Загрузка Изменения задолженности: ошибка при регистрации события.")
                        ' 200 is a procedure code meaning the correction date could not be
                        ' written. It has the same number as the local missing-currency code.
                        Case 200
                            WriteError("Загрузка Изменения задолженности: ошибка при записи даты коррекции ПС.")
                        Case 0
                        Case Else
                            WriteError("Необработанный код возврата процедуры U_PS_IZMEN_ZADOL_LOAD_XML_CB: " & err.ToString)
                    End Select
                End If
            Catch ex As Exception
                err = 1
                WriteError("Ошибка при загрузке Изменения задолженности: " & vbCrLf & ex.Message.ToString)
                Exit Try
            End Try
        Finally
            ' Closes the shared connection on success, on a skipped row and after an exception
            ' alike.
            gConString.Close()
        End Try
        Return err
    End Function

    Private Function MigrateISPOLNEN_153_154_to_SQL( _
    ByVal intPS_ID As Integer, _
    ByVal Kvalk As String, _
    ByVal SumK As String, _
    ByVal D_Ispolnen As String, _
    ByVal KodIspolnen As String, _
    ByVal ValkIspolnen As String, _
    ByVal SumIspolnen As String, _
    ByVal TxT As String) As Integer

        Dim sc As SqlCommand
        Dim err As Integer = 0
        Dim dErr, convResult As Integer
        Try
            Try
                sc = New SqlClient.SqlCommand
                sc.CommandType = CommandType.StoredProcedure

                sc.CommandText = "U_ISPOLNEN_153_154_LOAD_XML_CB"
                sc.Connection = gConString
                sc.Parameters.Add(New SqlClient.SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))
                sc.Parameters.Add(New SqlClient.SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                ' This is the only one of the three loads that passes @BANK_ID.
                sc.Parameters.Add(New SqlClient.SqlParameter("@BANK_ID", BANK_ID))
                sc.Parameters.Add(New SqlClient.SqlParameter("@PS_ID", intPS_ID))

                If IsNothing(KodIspolnen) Then
                    err = 220
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует Код основания изменения задолженности.")
                ElseIf KodIspolnen.Trim.Length = 0 Then
                    err = 220
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует Код основания изменения задолженности.")
                Else
                    sc.Parameters.Add(New SqlClient.SqlParameter("@KOD", KodIspolnen.Trim))
                End If

                If IsNothing(D_Ispolnen) Then
                    err = 260
                    WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                Else
                    ' A blank or "ВСЕГО" date again returns 0 without calling the procedure.
                    If D_Ispolnen.Trim.Length = 0 Or D_Ispolnen.Trim.ToUpper = "ВСЕГО".ToUpper Then
                        err = 0
                        Exit Try
                    End If
                    ' Helper results 1/2/3 become 260/270/275, as in the other loads.
                    dErr = MakeParameterSmallDateTime_FromString(sc, "@D_OPER", D_Ispolnen, True, True)
                    Select Case dErr
                        Case 1
                            err = 260
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                        Case 2
                            err = 270
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Дата оформления документа, подтверждающего исполнение обязательств иным способом больше текушей даты.")
                        Case 3
                            'В SQL не входят границы date
                            err = 275
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Дата оформления документа, подтверждающего исполнение обязательств иным способом должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Ispolnen)
                    End Select
                End If

                convResult = MakeParameterString_FromString(sc, "@VALK", ValkIspolnen, True, False, 0)
                If convResult = 1 Then
                    err = 200
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует код валюты цены кредитного договора.")
                End If

                convResult = MakeParameterDecimal_FromString(sc, "@SUMK", SumIspolnen, True)
                If convResult = 1 Then
                    err = 280
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If

                convResult = MakeParameterString_FromString(sc, "@PRIM", TxT, False, False, 100)

                sc.Parameters.Add(New SqlClient.SqlParameter("@USER_ID", gAppUserName))

                ' As before, any local failure keeps the procedure from running.
                If err = 0 Then
                    gConString.Open()
                    sc.ExecuteNonQuery()
                    err = Convert.ToInt32(sc.Parameters("@RC").Value)
                    Select Case err
                        Case 2
                            WriteError("Загрузка Исполнения (коды 00153, 00154): ПС не найден.")
                        Case 10
                            WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при загрузке.")
                        Case 40
                            WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                        Case 60
                            WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                        Case 70
                            WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора не соответствует информации по ПС: " & ValkIspolnen)
                        ' Codes 81–84 concern a payment with operation code 99010 and no detail.
                        ' 81 means it is missing. 82 means the change amount exceeds it. 83 and 84
                        ' mean adding or correcting it failed.
                        Case 81
                            WriteError("Загрузка Исполнения (коды 00153, 00154): отсутствует платёж с кодом вида валютной операции 99010 без детализации.")
                        Case 82
                            WriteError("Загрузка Исполнения (коды 00153, 00154): сумма изменения задолженности больше чем сумма платежа с кодом вида валютной операции 99010 без детализации: " & SumIspolnen)
                        Case 83
                            WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при добавлении Платежа с кодом вида валютной операции 99010.")
                        Case 84
                            WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при коррекции Платежа с кодом вида валютной операции 99010.")
                        Case 100
                            WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при регистрации события.")
                        Case 0
                        Case Else
                            WriteError("Необработанный код возврата процедуры U_ISPOLNEN_153_154_LOAD_XML_CB: " & err.ToString)
                    End Select
                End If
            Catch ex As Exception
                ' A single exception code of 1, whatever failed: the command setup, a helper,
                ' opening the connection or running the procedure.
                err = 1
                WriteError("Ошибка при загрузке Исполнения (коды 00153, 00154): " & vbCrLf & ex.Message.ToString)
                Exit Try
            End Try
        Finally
            ' Closes the shared connection whatever path the function took.
            gConString.Close()
        End Try
        Return err
    End Function

    ''' <summary>
    ''' Opens the folder picker, starting at the path already typed if it exists, and writes the
    ''' chosen folder back into tbPathTemp.
    ''' </summary>
    Private Sub BtnFolderTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderTemp.Click
        Dim txtPath As String = Me.tbPathTemp.Text.Trim
        If txtPath.Length > 0 Then
            ' Removes one trailing backslash, so "C:\Temp\" becomes "C:\Temp" before the existence
            ' check and before it seeds the dialog.
            If txtPath.Substring((txtPath.Length - 1), 1) = "\" Then
                txtPath = txtPath.Substring(0, (txtPath.Length - 1))
            End If
            Try
                ' Dir returns an empty string when nothing matches. Any exception, for example
                ' from a malformed path, is swallowed, so the dialog simply keeps its previous
                ' starting folder.
                If Dir(txtPath, vbDirectory).Trim.Length <> 0 Then
                    FolderBrowserDialog3.SelectedPath = txtPath
                End If
            Catch eDir As Exception
            End Try
        End If

        ' The text box changes only when the user confirms with OK; Cancel leaves the typed path
        ' as it was.
        If FolderBrowserDialog3.ShowDialog() = DialogResult.OK Then
            tbPathTemp.Text = FolderBrowserDialog3.SelectedPath
        End If
        ' The dialog is disposed after each use, whatever the user chose.
        FolderBrowserDialog3.Dispose()
    End Sub
#End Region

End Class
End Namespace
