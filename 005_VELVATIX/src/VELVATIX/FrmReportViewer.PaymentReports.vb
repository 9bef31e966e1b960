' Builds a Crystal Reports payment report from filter values held on a form and either shows it in
' the shared viewer or prints it. Each of the two routines creates its own report document, points
' every table at the SQL Server named in the global settings, opens the subreport, and fills each
' report parameter it recognizes from the matching shared field of its filter form. A blank filter
' is passed as an unset value instead of a real one. The integer argument then picks the output:
' on-screen viewing keeps the document alive for the viewer, and printing closes and disposes it
' straight away.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
Imports StringHelper

Imports IXVOVO.DBProvider
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms


Namespace VELVATIX

Partial Public Class FrmReportViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the OPLATA_OTCHET report from the shared fields of FrmOTCHET_OPLATA and then views
    ''' or prints it according to pTypePrint (0 shows it in Viewer, 1 sends it to the default
    ''' printer). The form's fields must be filled before the call, because they are read only here,
    ''' once per matching parameter. Any exception inside the Try, including a failed numeric
    ''' conversion of a filter, closes and disposes the document and shows the full exception text
    ''' in a message box.
    ''' </summary>
    Public Shared Sub Print_OPLATA_OTCHET(ByVal pTypePrint As Integer)
        ' A new document is created on every call, so nothing from an earlier viewing or print
        ' carries over.
        Dim crptDocument As New OPLATA_OTCHET
        Dim i As Integer
        ' These two holders are reused for every parameter in the loop below: the collection is
        ' cleared each pass and the same discrete value object is refilled and added again.
        Dim m_ParamValue As New ParameterValues
        Dim m_DiscreteParamValue As New ParameterDiscreteValue

        ' This runs before the Try, so a failure here is not handled by the Catch below and goes
        ' straight to the caller.
        crptDocument.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        ' The same global server, database, user and password are applied again per table below,
        ' since report-level logon and table-level logon are set separately.
        Dim crInfo As New ConnectionInfo
        ' NullValue is declared but never assigned, so it holds Nothing, and that is what a blank
        ' filter sends to the report.
        Dim NullValue As DBNull

        Try

            With crInfo

                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword

                'Установка соединения
            End With

            Dim oTable As CrystalDecisions.CrystalReports.Engine.Table
            Dim oTables As Object
            Dim oLogOn As New CrystalDecisions.Shared.TableLogOnInfo

            ' Each table's current logon info is taken, given the shared connection details and
            ' applied back. The loop runs over every table in the main report's database
            ' collection.
            oTables = crptDocument.Database.Tables
            For Each oTable In oTables
                oLogOn = oTable.LogOnInfo
                oLogOn.ConnectionInfo = crInfo
                oTable.ApplyLogOnInfo(oLogOn)
                ' Setting Location to the bare table name drops any location stored in the report
                ' file, so the table is found under the connection just applied.
                oTable.Location = oTable.Name
            Next

            ' The subreport is opened only after the main tables have their logon. It must be
            ' called before the parameter loop so that loop sees the finished document.
            SUBREPORT_Open("Subreport1", crptDocument)

            ' Parameters are matched by name, not by position, so reordering them in the report
            ' file does not matter. A parameter whose name is not listed below keeps whatever
            ' value it already had.
            For i = 0 To crptDocument.DataDefinition.ParameterFields.Count - 1

                ' Without this Clear, each parameter would also receive the values added for every
                ' earlier parameter in the loop.
                m_ParamValue.Clear()

                ' Each name must match these literals exactly as spelled, including the leading @,
                ' or the parameter falls through untouched.
                Select Case crptDocument.DataDefinition.ParameterFields(i).Name
                    Case "@USER_ID"
                        ' The user parameter always gets the application user name; no blank check
                        ' is made.
                        m_DiscreteParamValue.Value = gAppUserName
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@RESIDENT_ID"
                        ' The form field is trimmed before the length test, so a value of only
                        ' spaces counts as blank and sends NullValue.
                        If FrmOTCHET_OPLATA.RESIDENT_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            ' A trimmed value such as " 12 " becomes "12" and then the integer 12.
                            ' Non-numeric text such as "12a" makes CInt throw, which ends up in
                            ' the Catch, and the report is neither shown nor printed.
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.RESIDENT_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_DOG"
                        ' The contract type filter goes through as the trimmed text, with no
                        ' numeric conversion, unlike the ID filters above.
                        If FrmOTCHET_OPLATA.TYPE_DOGForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.TYPE_DOGForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@DOG_ID"
                        If FrmOTCHET_OPLATA.DOG_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.DOG_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@BANK_ID"
                        If FrmOTCHET_OPLATA.BANK_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.BANK_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@PS_ID"
                        If FrmOTCHET_OPLATA.PS_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.PS_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@DIRECTION"
                        If FrmOTCHET_OPLATA.DIRECTIONForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.DIRECTIONForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@VALP"
                        If FrmOTCHET_OPLATA.VALPForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.VALPForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODOP_S"
                        If FrmOTCHET_OPLATA.KODOP_SForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.KODOP_SForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODOP_PO"
                        If FrmOTCHET_OPLATA.KODOP_POForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.KODOP_POForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_35"
                        If FrmOTCHET_OPLATA.TYPE_35ForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.TYPE_35ForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_99010"
                        If FrmOTCHET_OPLATA.TYPE_99010ForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.TYPE_99010ForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@NPP_S"
                        If FrmOTCHET_OPLATA.NPP_SForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.NPP_SForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@NPP_PO"
                        If FrmOTCHET_OPLATA.NPP_POForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTCHET_OPLATA.NPP_POForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@D_REFER_S"
                        If FrmOTCHET_OPLATA.D_REFER_SForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            ' Date filters are handed to FormatDateForCrystalReports only when
                            ' non-blank. Blank dates send NullValue like the other filters.
                            m_DiscreteParamValue.Value = FormatDateForCrystalReports(FrmOTCHET_OPLATA.D_REFER_SForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@D_REFER_PO"
                        If FrmOTCHET_OPLATA.D_REFER_POForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FormatDateForCrystalReports(FrmOTCHET_OPLATA.D_REFER_POForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODS"
                        If FrmOTCHET_OPLATA.KODSForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.KODSForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODS_IN_BANK"
                        If FrmOTCHET_OPLATA.KODS_IN_BANKForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.KODS_IN_BANKForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@FLAG_BANK"
                        ' The two flag parameters are never null-mapped: a blank flag is sent as
                        ' an empty string, not as NullValue.
                        m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.FLAG_BANKForRep.Trim
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@FLAG_PS"
                        m_DiscreteParamValue.Value = FrmOTCHET_OPLATA.FLAG_PSForRep.Trim
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)
                End Select
            Next

            ' Only 0 and 1 are handled; any other value leaves the prepared document neither shown
            ' nor disposed.
            Select Case pTypePrint
                Case 0
                    ' The selection formula is cleared before the report is attached, so the
                    ' viewer applies no record filter of its own on top of the parameters.
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = crptDocument

                Case 1

                    ' Prints one collated copy of pages 1 through 9999 to the report's default
                    ' printer. The document is then closed and disposed because nothing else holds
                    ' it, unlike the viewer branch, where it must stay open.
                    crptDocument.PrintToPrinter(1, True, 1, 9999)
                    crptDocument.Close()
                    crptDocument.Dispose()

            End Select
        Catch ex As Exception
            ' Cleanup on failure mirrors the print branch, and the message shows ex.ToString, so
            ' the stack trace is visible to the user.
            crptDocument.Close()
            crptDocument.Dispose()
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Shared Sub Print_OPLATA_OTCHET_2(ByVal pTypePrint As Integer)
        Dim crptDocument As New OPLATA_OTCHET_2
        Dim i As Integer
        Dim m_ParamValue As New ParameterValues
        Dim m_DiscreteParamValue As New ParameterDiscreteValue

        ' As above, this logon call sits outside the Try, so its errors are not shown by the Catch
        ' below.
        crptDocument.SetDatabaseLogon([GLOBAL].gSQLUserName, [GLOBAL].gSQLUserPassword, [GLOBAL].gSQLServerName, [GLOBAL].gDataBaseName)

        Dim crInfo As New ConnectionInfo
        Dim NullValue As DBNull

        Try

            With crInfo

                .ServerName = [GLOBAL].gSQLServerName
                .DatabaseName = [GLOBAL].gDataBaseName
                .UserID = [GLOBAL].gSQLUserName
                .Password = [GLOBAL].gSQLUserPassword

                'Установка соединения
            End With

            Dim oTable As CrystalDecisions.CrystalReports.Engine.Table
            Dim oTables As Object
            Dim oLogOn As New CrystalDecisions.Shared.TableLogOnInfo

            oTables = crptDocument.Database.Tables
            For Each oTable In oTables
                oLogOn = oTable.LogOnInfo
                oLogOn.ConnectionInfo = crInfo
                oTable.ApplyLogOnInfo(oLogOn)
                oTable.Location = oTable.Name
            Next

            ' The subreport is opened only after every main table has its connection and Location
            ' set.
            SUBREPORT_Open("Subreport1", crptDocument)

            For i = 0 To crptDocument.DataDefinition.ParameterFields.Count - 1
                m_ParamValue.Clear()

                ' Only the names listed here are filled; any other parameter in this report keeps
                ' its existing value.
                Select Case crptDocument.DataDefinition.ParameterFields(i).Name
                    Case "@USER_ID"
                        m_DiscreteParamValue.Value = gAppUserName
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@RESIDENT_ID"
                        ' The form used here is FrmOTСHET_OPLATA_2, not the form read by the first
                        ' routine, so its fields must be set before this call.
                        If FrmOTСHET_OPLATA_2.RESIDENT_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTСHET_OPLATA_2.RESIDENT_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_DOG"
                        If FrmOTСHET_OPLATA_2.TYPE_DOGForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.TYPE_DOGForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@DOG_ID"
                        If FrmOTСHET_OPLATA_2.DOG_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTСHET_OPLATA_2.DOG_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@BANK_ID"
                        If FrmOTСHET_OPLATA_2.BANK_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = CInt(FrmOTСHET_OPLATA_2.BANK_IDForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@PS_ID"
                        If FrmOTСHET_OPLATA_2.PS_IDForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            ' Unlike the first routine, the point-of-sale filter is not converted
                            ' with CInt, so any non-blank text is passed as-is and cannot raise a
                            ' conversion error.
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.PS_IDForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@DIRECTION"
                        If FrmOTСHET_OPLATA_2.DIRECTIONForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.DIRECTIONForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@VALP"
                        If FrmOTСHET_OPLATA_2.VALPForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.VALPForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODOP_S"
                        If FrmOTСHET_OPLATA_2.KODOP_SForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.KODOP_SForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODOP_PO"
                        If FrmOTСHET_OPLATA_2.KODOP_POForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.KODOP_POForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_35"
                        If FrmOTСHET_OPLATA_2.TYPE_35ForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.TYPE_35ForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@TYPE_99010"
                        If FrmOTСHET_OPLATA_2.TYPE_99010ForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.TYPE_99010ForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@NPP_S"
                        ' The row-number range start is always NullValue in this report; nothing
                        ' on the form is read for it.
                        m_DiscreteParamValue.Value = NullValue
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@NPP_PO"
                        ' The range end is likewise always NullValue, so this report never
                        ' restricts by row number.
                        m_DiscreteParamValue.Value = NullValue
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@D_REFER_S"
                        If FrmOTСHET_OPLATA_2.D_REFER_SForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            ' A non-blank start date goes through the same formatting helper as in
                            ' the first routine.
                            m_DiscreteParamValue.Value = FormatDateForCrystalReports(FrmOTСHET_OPLATA_2.D_REFER_SForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@D_REFER_PO"
                        If FrmOTСHET_OPLATA_2.D_REFER_POForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FormatDateForCrystalReports(FrmOTСHET_OPLATA_2.D_REFER_POForRep.Trim)
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODS"
                        If FrmOTСHET_OPLATA_2.KODSForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.KODSForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@KODS_IN_BANK"
                        If FrmOTСHET_OPLATA_2.KODS_IN_BANKForRep.Trim.Length = 0 Then
                            m_DiscreteParamValue.Value = NullValue
                        Else
                            m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.KODS_IN_BANKForRep.Trim
                        End If
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@FLAG_BANK"
                        ' Passed as trimmed text even when blank, so an empty flag reaches the
                        ' report as an empty string.
                        m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.FLAG_BANKForRep.Trim
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)

                    Case "@FLAG_PS"
                        m_DiscreteParamValue.Value = FrmOTСHET_OPLATA_2.FLAG_PSForRep.Trim
                        m_ParamValue.Add(m_DiscreteParamValue)
                        crptDocument.DataDefinition.ParameterFields(i).ApplyCurrentValues(m_ParamValue)
                End Select
            Next



            ' Same output choice as the first routine: 0 views, 1 prints, and any other value does
            ' nothing further.
            Select Case pTypePrint
                Case 0
                    Viewer.SelectionFormula = ""

                    Viewer.ReportSource = crptDocument

                Case 1

                    ' The report is printed as one collated copy covering pages 1 to 9999, then
                    ' closed and disposed because the document is not kept after printing.
                    crptDocument.PrintToPrinter(1, True, 1, 9999)
                    crptDocument.Close()
                    crptDocument.Dispose()

            End Select

        Catch ex As Exception
            ' On any failure inside the Try, the document is released before the message box
            ' appears, so a failed attempt leaves nothing attached to the viewer from this call.
            crptDocument.Close()
            crptDocument.Dispose()
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
End Namespace
