' Loads the user's access-restriction rows when an instance is created, then applies them to the
' main form. The constructor runs the stored procedure, so the DataSet is filled before
' VK_Tuner_MainMenu reads it. That method sets the shared gUserAccessRestrict flag and disables
' main-form controls through reflection. It then sets each toolbar button's state from the state
' of its menus.
Namespace VELVATIX
Public Class AccessType

    Dim USER_ID As String
    Dim DS_ACCESS_TYPES_PARAMS As New DataSet
    Dim RASPRED As Boolean = True

    Public Sub New(ByVal pUSER_ID As String)
        USER_ID = pUSER_ID
        Call ReadAccessTypesParams()
    End Sub
    Private Sub ReadAccessTypesParams()

        Dim DA_ACCESS_TYPES_PARAMS As System.Data.SqlClient.SqlDataAdapter

        DS_ACCESS_TYPES_PARAMS.Clear()
        Try

            DA_ACCESS_TYPES_PARAMS = New System.Data.SqlClient.SqlDataAdapter _
             ("EXECUTE U_ACCESS_TYPES_PARAMS_SELECT_BY_USER_ID    @USER_ID    =   @USER_ID", _
             gConString)
            ' The ID is trimmed before it is sent, so " 42 " is passed as "42".
            DA_ACCESS_TYPES_PARAMS.SelectCommand.Parameters.AddWithValue("@USER_ID", USER_ID.Trim)

            ' Fill adds one table per result set; only Tables(0) is read later.
            DA_ACCESS_TYPES_PARAMS.Fill(DS_ACCESS_TYPES_PARAMS)

        Catch TE As Exception
            ' The error is shown and the DataSet stays empty; VK_Tuner_MainMenu then disables the work.
            MsgError("Ошибка при выполнении хранимой процедуры ACCESS_TYPES_PARAMS_SELECT_BY_USER_ID." & vbCrLf & TE.ToString, "Сообщение об ошибке")
        Finally
            ' The shared connection is closed whether the fill succeeded or failed.
            gConString.Close()
        End Try
    End Sub

    Public Sub VK_Tuner_MainMenu()
        ' The flag stays "" unless at least one PARAM_TYPE 0 row exists, and then it becomes "*".
        gUserAccessRestrict = ""

        With DS_ACCESS_TYPES_PARAMS
            ' If the procedure failed, the DataSet has no tables and the user's restrictions are
            ' unknown, so the work is disabled as when the user has no participant.
            If .Tables.Count = 0 Then
                FFrmMain.DisableAll()
                Return
            End If
            ' Only PARAM_TYPE 0 rows are applied here; rows of other types are ignored.
            Dim DR() As DataRow = .Tables(0).Select("PARAM_TYPE = 0")
            If DR.Length > 0 Then
                gUserAccessRestrict = "*"
                Dim CurRow As DataRow
                For Each CurRow In DR
                    ' The control is found as a non-public instance field named "_" plus
                    ' PARAM_NAME, so "MnuBanks" looks up "_MnuBanks". A name with no matching
                    ' field is skipped without error.
                    If FFrmMain.GetType.GetField("_" & CurRow("PARAM_NAME").ToString, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) IsNot Nothing Then

                        FFrmMain.GetType.GetField("_" & CurRow("PARAM_NAME").ToString, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(FFrmMain).Enabled = False

                    End If
                Next

                ' Toolbar buttons are never named in the rows. Each one is enabled only if its
                ' menu item and every parent menu are enabled. For example, if MnuBanks is
                ' disabled, ToolBarBanks is disabled too. These lines run only when restrictions
                ' exist.
                FFrmMain.ToolBarBanks.Enabled = FFrmMain.MnuBanks.Enabled And FFrmMain.MnuRekvizits.Enabled
                FFrmMain.ToolBarUpolnomR.Enabled = FFrmMain.MnuUpolnom.Enabled And FFrmMain.MnuRekvizits.Enabled
                FFrmMain.ToolBarScheta.Enabled = FFrmMain.MnuAccounts.Enabled And FFrmMain.MnuRekvizits.Enabled
                FFrmMain.ToolBarIn_Partners.Enabled = FFrmMain.MnuIN_PART.Enabled And FFrmMain.MnuRekvizits.Enabled
                FFrmMain.ToolBarIn_Part_Banks.Enabled = FFrmMain.MnuIN_PART_BANKS.Enabled And FFrmMain.MnuRekvizits.Enabled

                FFrmMain.ToolBarDOGOVOR.Enabled = FFrmMain.MnuDOGOVOR.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarPS.Enabled = FFrmMain.MnuPS.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarOplata.Enabled = FFrmMain.MnuOplata.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarPD.Enabled = FFrmMain.MnuPD.Enabled And FFrmMain.MnuDocuments.Enabled

                ' These buttons check three levels: the item, MnuAllInform and MnuDocuments.
                FFrmMain.ToolBarVAL_OPR.Enabled = FFrmMain.MnuInfoPayment.Enabled And FFrmMain.MnuAllInform.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarCONFIRM.Enabled = FFrmMain.MnuSPR_CONFIRM.Enabled And FFrmMain.MnuAllInform.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarRUB.Enabled = FFrmMain.MnuReceiptCurrency.Enabled And FFrmMain.MnuAllInform.Enabled And FFrmMain.MnuDocuments.Enabled

                FFrmMain.ToolBarOBESPECH.Enabled = FFrmMain.MnuOBESPECH.Enabled And FFrmMain.MnuVBK_Contracts.Enabled And FFrmMain.MnuDocuments.Enabled
                FFrmMain.ToolBarKREDIT.Enabled = FFrmMain.MenuKREDIT.Enabled And FFrmMain.MnuVBK_Contracts.Enabled And FFrmMain.MnuDocuments.Enabled
                ' ISPOLNEN depends on MnuVBK_Kredits, while the two buttons above depend on
                ' MnuVBK_Contracts.
                FFrmMain.ToolBarISPOLNEN.Enabled = FFrmMain.MnuISPOLNEN.Enabled And FFrmMain.MnuVBK_Kredits.Enabled And FFrmMain.MnuDocuments.Enabled

                FFrmMain.ToolBarFiles.Enabled = FFrmMain.MnuGraficFiles.Enabled And FFrmMain.MnuDocuments.Enabled


            End If
        End With
    End Sub
End Class
End Namespace
