' Reads one XML file and turns it into a series of database loads. Header elements go into scalar
' strings, and repeating groups of numbered elements go into parallel string arrays, one row per
' occurrence of the group's first element. Once the file is fully read, the header number is
' looked up to get the record keys, and earlier data for that record is deleted. Then contract
' rows and the header are saved, and each child group is saved row by row under the key iu. A read
' failure is logged and ends the method before any database call.
Imports VB = Microsoft.VisualBasic
Imports System.Data.Sql
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CurFileXmlName is opened as a file path. The method reports read problems only through
    ''' WriteError and gives nothing back to the caller.
    ''' </summary>
    Private Sub ReadVBK_Kontrakt(ByVal CurFileXmlName As String)

        ' Arrays form groups led by the element that starts a row: P01 grows P_01–P_03, P04 grows
        ' P_04–P_13, P14 grows P_14–P_18, P19 grows P_19–P_28, P29 grows P_29–P_36, P37 grows
        ' P_37–P_42 and P55 grows P_55–P_62. Members of a group are always resized together, so a
        ' field element can use one index for its row.
        Dim P_01(), P_02(), P_03(), P_04(), P_05(), P_06(), P_07(), P_08(), P_09(), P_10(), P_11(), P_12(), P_13(), P_14(), P_15(), P_16(), P_17(), P_18(), P_19() As String
        Dim P_20(), P_21(), P_22(), P_23(), P_24(), P_25(), P_26(), P_27(), P_28(), P_29(), P_30(), P_31(), P_32(), P_33(), P_34(), P_35(), P_36(), P_37(), P_38(), P_39(), P_40(), P_41(), P_42(), P_55(), P_56(), P_57(), P_58(), P_59(), P_60(), P_61(), P_62() As String
        Dim ii, ik, iu As Integer
        Dim i, ij, jk As Integer


        ik = 0 : ij = 0 : jk = 0 : iu = 0
        ' Every array starts with a single slot, so UBound is 0 before the first row. Both
        ' row-index rules below depend on this starting size.
        ReDim P_04(0) : ReDim P_05(0) : ReDim P_06(0) : ReDim P_07(0) : ReDim P_08(0) : ReDim P_09(0) : ReDim P_10(0) : ReDim P_11(0) : ReDim P_12(0) : ReDim P_13(0) : ReDim P_01(0) : ReDim P_03(0) : ReDim P_02(0) : ReDim P_14(0) : ReDim P_15(0) : ReDim P_16(0) : ReDim P_17(0) : ReDim P_18(0) : ReDim P_37(0) : ReDim P_38(0) : ReDim P_39(0) : ReDim P_40(0) : ReDim P_41(0) : ReDim P_42(0) : ReDim P_55(0) : ReDim P_56(0) : ReDim P_57(0) : ReDim P_58(0) : ReDim P_59(0) : ReDim P_60(0) : ReDim P_61(0) : ReDim P_62(0) : ReDim P_19(0) : ReDim P_20(0) : ReDim P_21(0) : ReDim P_22(0) : ReDim P_23(0) : ReDim P_25(0) : ReDim P_26(0) : ReDim P_27(0) : ReDim P_28(0) : ReDim P_24(0) : ReDim P_29(0) : ReDim P_30(0) : ReDim P_31(0) : ReDim P_32(0) : ReDim P_33(0) : ReDim P_35(0) : ReDim P_36(0) : ReDim P_34(0)
        Dim Temp_P_01 As String = ""
        Dim Temp_P_02 As String = "" : Dim Temp_P_17 As String = "" : Dim Temp_P_03 As String = "" : Dim Temp_P_04 As String = "" : Dim Temp_P_05 As String = "" : Dim Temp_P_06 As String = "" : Dim Temp_P_07 As String = "" : Dim Temp_P_08 As String = "" : Dim Temp_P_09 As String = ""
        Dim Temp_P_10 As String = "" : Dim Temp_P_11 As String = "" : Dim Temp_P_12 As String = "" : Dim Temp_P_13 As String = "" : Dim Temp_P_14 As String = "" : Dim Temp_P_15 As String = "" : Dim Temp_P_16 As String = ""
        Dim Temp_P_18 As String = "" : Dim Temp_P_19 As String = "" : Dim Temp_P_20 As String = "" : Dim Temp_P_21 As String = "" : Dim Temp_P_22 As String = "" : Dim Temp_P_23 As String = "" : Dim Temp_P_24 As String = ""
        Dim txt_ As String = "" : Dim x As String = ""

        Dim readerXML As New System.Xml.XmlTextReader(CurFileXmlName)
        readerXML.WhitespaceHandling = System.Xml.WhitespaceHandling.None
        readerXML.Namespaces = False 'отменяет проверку на именованные теги

        Try
            Do While readerXML.Read()
                ' MoveToContent returns the node type, which converts to True for every node type
                ' other than None. Element and end-element nodes set txt_ to their name. Text
                ' nodes have an empty Name, so txt_ still holds the element that encloses them.
                If readerXML.MoveToContent Then
                    If readerXML.Name.Trim.Length > 0 Then txt_ = readerXML.Name
                    x = readerXML.Value
                    ' Only non-blank text is stored. An empty element leaves the header string as
                    ' "" or the array slot as Nothing.
                    If x.Trim.Length > 0 Then

                        ' A repeated header element overwrites the earlier value, so the last one
                        ' wins. RepType is matched only so that its text is ignored.
                        Select Case txt_
                            Case "RepType"
                            Case "Bank" : Temp_P_01 = x
                            Case "Pasport" : Temp_P_02 = x
                            Case "Resident" : Temp_P_03 = x
                            Case "Subject" : Temp_P_04 = x
                            Case "Rajon" : Temp_P_05 = x
                            Case "Gorod" : Temp_P_06 = x
                            Case "NPunkt" : Temp_P_07 = x
                            Case "Ulica" : Temp_P_08 = x
                            Case "Dom" : Temp_P_09 = x
                            Case "Korpus" : Temp_P_10 = x
                            Case "Ofis" : Temp_P_11 = x
                            Case "RegNum" : Temp_P_12 = x
                            Case "DateReestr" : Temp_P_13 = x
                            Case "Inn" : Temp_P_14 = x
                            Case "Pasport2" : Temp_P_15 = x
                            Case "Pasport3" : Temp_P_16 = x
                            Case "P01"
                                ' Rows in the P01, P04, P14, P19 and P29 groups are opened by
                                ' growing the group and then writing at UBound-1, which keeps one
                                ' spare slot at the end. Example: the first P01 makes UBound 1 and
                                ' fills index 0, and the second makes UBound 2 and fills index 1.
                                ' Filled rows are therefore 0 to UBound-1.
                                ii = UBound(P_01) + 1 : ReDim Preserve P_01(ii) : ReDim Preserve P_02(ii) : ReDim Preserve P_03(ii)
                                P_01(UBound(P_01) - 1) = x
                            Case "P02"
                                ' A field element writes into the row opened by the latest start
                                ' element of its group. If it appears before any start element,
                                ' UBound is 0, index -1 throws, and the Catch ends the whole load.
                                P_02(UBound(P_02) - 1) = x
                            Case "P03"
                                P_03(UBound(P_03) - 1) = x
                            Case "P04"
                                ii = UBound(P_04) + 1 : ReDim Preserve P_04(ii) : ReDim Preserve P_05(ii) : ReDim Preserve P_07(ii) : ReDim Preserve P_06(ii) : ReDim Preserve P_08(ii)
                                ReDim Preserve P_09(ii) : ReDim Preserve P_10(ii) : ReDim Preserve P_11(ii) : ReDim Preserve P_12(ii) : ReDim Preserve P_13(ii)
                                P_04(UBound(P_04) - 1) = x
                            Case "P05"
                                P_05(UBound(P_05) - 1) = x
                            Case "P06"
                                P_06(UBound(P_06) - 1) = x
                            Case "P07"
                                P_07(UBound(P_07) - 1) = x
                            Case "P08"
                                P_08(UBound(P_08) - 1) = x
                            Case "P09"
                                P_09(UBound(P_09) - 1) = x
                            Case "P10"
                                P_10(UBound(P_10) - 1) = x
                            Case "P11"
                                P_11(UBound(P_11) - 1) = x
                            Case "P12"
                                P_12(UBound(P_12) - 1) = x
                            Case "P13"
                                P_13(UBound(P_13) - 1) = x
                            Case "P14"
                                ii = UBound(P_14) + 1 : ReDim Preserve P_14(ii) : ReDim Preserve P_15(ii) : ReDim Preserve P_16(ii) : ReDim Preserve P_17(ii) : ReDim Preserve P_18(ii)
                                P_14(UBound(P_14) - 1) = x
                            Case "P15"
                                P_15(UBound(P_15) - 1) = x
                            Case "P16"
                                P_16(UBound(P_16) - 1) = x
                            Case "P17"
                                P_17(UBound(P_17) - 1) = x
                            Case "P18"
                                P_18(UBound(P_18) - 1) = x
                            Case "P19"
                                ii = UBound(P_19) + 1 : ReDim Preserve P_19(ii) : ReDim Preserve P_20(ii) : ReDim Preserve P_21(ii) : ReDim Preserve P_22(ii) : ReDim Preserve P_23(ii)
                                ReDim Preserve P_25(ii) : ReDim Preserve P_26(ii) : ReDim Preserve P_27(ii) : ReDim Preserve P_28(ii) : ReDim Preserve P_24(ii)
                                P_19(UBound(P_19) - 1) = x
                            Case "P20"
                                P_20(UBound(P_20) - 1) = x
                            Case "P21"
                                P_21(UBound(P_21) - 1) = x
                            Case "P22"
                                P_22(UBound(P_22) - 1) = x
                            Case "P23"
                                P_23(UBound(P_23) - 1) = x
                            Case "P24"
                                P_24(UBound(P_24) - 1) = x
                            Case "P25"
                                P_25(UBound(P_25) - 1) = x
                            Case "P26"
                                P_26(UBound(P_26) - 1) = x
                            Case "P27"
                                P_27(UBound(P_27) - 1) = x
                            Case "P28"
                                P_28(UBound(P_28) - 1) = x

                            Case "P29"
                                ii = UBound(P_29) + 1 : ReDim Preserve P_29(ii) : ReDim Preserve P_30(ii) : ReDim Preserve P_31(ii) : ReDim Preserve P_32(ii) : ReDim Preserve P_33(ii)
                                ReDim Preserve P_35(ii) : ReDim Preserve P_36(ii) : ReDim Preserve P_34(ii)
                                P_29(UBound(P_29) - 1) = x
                            Case "P30"
                                P_30(UBound(P_30) - 1) = x
                            Case "P31"
                                P_31(UBound(P_31) - 1) = x
                            Case "P32"
                                P_32(UBound(P_32) - 1) = x
                            Case "P33"
                                P_33(UBound(P_33) - 1) = x
                            Case "P34"
                                P_34(UBound(P_34) - 1) = x
                            Case "P35"
                                P_35(UBound(P_35) - 1) = x
                            Case "P36"
                                P_36(UBound(P_36) - 1) = x
                            Case "P37"
                                ' The P37 and P55 groups use the other rule: grow first, then
                                ' write at UBound. Index 0 stays empty and rows run from 1 to
                                ' UBound. Example: the first P37 gives UBound 1 and fills index 1.
                                ReDim Preserve P_37(UBound(P_37) + 1) : ReDim Preserve P_38(UBound(P_37)) : ReDim Preserve P_39(UBound(P_37))
                                ReDim Preserve P_40(UBound(P_37)) : ReDim Preserve P_41(UBound(P_37)) : ReDim Preserve P_42(UBound(P_37))
                                P_37(UBound(P_37)) = x
                            Case "P38"
                                ' P38–P42 index by UBound(P_37) rather than their own bound.
                                ' Because they were resized with P_37, this is the same current
                                ' row.
                                P_38(UBound(P_37)) = x
                            Case "P39"
                                P_39(UBound(P_37)) = x
                            Case "P40"
                                P_40(UBound(P_37)) = x
                            Case "P41"
                                P_41(UBound(P_37)) = x
                            Case "P42"
                                P_42(UBound(P_37)) = x
                            Case "P55"
                                ' The P55 group follows the same grow-then-write rule as P37, and
                                ' P56–P62 use UBound(P_55) as the current row.
                                ReDim Preserve P_55(UBound(P_55) + 1) : ReDim Preserve P_56(UBound(P_55)) : ReDim Preserve P_57(UBound(P_55))
                                ReDim Preserve P_58(UBound(P_55)) : ReDim Preserve P_59(UBound(P_55)) : ReDim Preserve P_60(UBound(P_55))
                                ReDim Preserve P_61(UBound(P_55)) : ReDim Preserve P_62(UBound(P_55))
                                P_55(UBound(P_55)) = x
                            Case "P56"
                                P_56(UBound(P_55)) = x
                            Case "P57"
                                P_57(UBound(P_55)) = x
                            Case "P58"
                                P_58(UBound(P_55)) = x
                            Case "P59"
                                P_59(UBound(P_55)) = x
                            Case "P60"
                                P_60(UBound(P_55)) = x
                            Case "P61"
                                P_61(UBound(P_55)) = x
                            Case "P62"
                                P_62(UBound(P_55)) = x
                        End Select
                        ' Clearing both after a match means a second text run in the same element,
                        ' for instance after a comment that MoveToContent skips, meets an empty
                        ' txt_ and matches no case.
                        txt_ = "" : x = ""
                    End If
                End If
            Loop


        Catch ex As Exception
            ' Exit Sub skips every database step. The Finally still runs, closes the reader, and
            ' swallows any error from Close.
            WriteError("Ошибка чтения XML-файла: " & vbCrLf & ex.ToString)
            Exit Sub
        Finally
            Try
                readerXML.Close()
            Catch ex As Exception
            End Try
        End Try

        ' The header number Temp_P_02 is passed together with iu, ik and ij. The code below reads
        ' those three variables as the record keys.
        If CheckExistsPS_By_N_PS(Temp_P_02, iu, ik, ij) Then
        End If
        ' jk starts as a copy of ij and is the value the contract loop passes to each call.
        jk = ij
        ' Earlier data for the record is deleted only when iu is positive after the lookup.
        If iu > 0 Then Delete_PS_Inf_Before_Load(iu, 1)

        ' Contract rows are walked from the last filled row (UBound-1) down to 0. With no P04
        ' rows, UBound is 0, the range -1 to 0 step -1 is empty, and no call is made. Each call
        ' also gets the first P01 row's P01 and P03 (Nothing if no P01 was read) and the first
        ' row's P04 and P05.
        For i = UBound(P_04) - 1 To 0 Step -1
            If MigrateDOGOVOR_KONTRAKT_to_SQL(ik, jk, i, Temp_P_02, P_01(0), P_03(0), P_04(0), P_05(0), P_04(i), P_05(i), P_07(i), P_08(i), P_09(i), P_10(i), P_11(i), P_12(i), P_13(i)) = 0 Then
                ' When the first call made (for the last row) returns 0, ij takes jk's value as it
                ' stands after that call. After any zero result, jk becomes 0, so the remaining
                ' rows are passed 0.
                If i = UBound(P_04) - 1 Then
                    ij = jk
                End If
                jk = 0
            End If
        Next
        ' The header is saved after the contract rows, using iu, ik and ij as the loop left them.
        If 0 <> MigratePS_KONTRAKT_to_SQL(iu, ik, ij, Temp_P_02, Temp_P_17, Temp_P_15, Temp_P_16, Temp_P_18, Temp_P_19, Temp_P_20, Temp_P_21, Temp_P_23, Temp_P_22, Temp_P_24, Temp_P_03, Temp_P_14, Temp_P_12, Temp_P_13, Temp_P_04, Temp_P_05, Temp_P_06, Temp_P_07, Temp_P_08, Temp_P_09, Temp_P_10, Temp_P_11, 1) Then

        End If

        ' Every child group below is saved under iu, so nothing more is written unless iu is
        ' positive.
        If iu <= 0 Then Exit Sub

        If UBound(P_14) > 0 Then
            For i = 0 To UBound(P_14) - 1
                ' A P14 row is skipped only when all five of its fields are Nothing.
                If (IsNothing(P_14(i)) And IsNothing(P_15(i)) And IsNothing(P_16(i)) And IsNothing(P_17(i)) And IsNothing(P_18(i))) = False Then
                    If MigrateRAZRESH_to_SQL(iu, P_14(i), P_15(i), P_17(i), P_18(i), P_16(i), "") <> 0 Then

                    End If
                End If
            Next
        End If
        ' The loop starts at 1 because index 0 of this group is never filled. UBound(P_37) >= 1
        ' means at least one P37 was read.
        If UBound(P_37) >= 1 Then
            For i = 1 To UBound(P_37)
                ' The whole value is upper-cased before comparing, so a row is skipped only when
                ' its P37 equals ВСЕГО in any letter case.
                If P_37(i).ToUpper <> "ВСЕГО" Then
                    ' Every collateral row gets P07 of the last P04 row, or Nothing when the file
                    ' has no P04 rows.
                    If MigrateOBESPECH_to_SQL(iu, P_37(i), P_38(i), P_39(i), P_40(i), If(UBound(P_07) > 0, P_07(UBound(P_07) - 1), Nothing), P_42(i)) <> 0 Then

                    End If
                End If
            Next
        End If


        ' Length > 1 is the same test as UBound(P_55) >= 1, and the loop likewise starts at 1.
        If P_55.Length > 1 Then
            For i = 1 To UBound(P_55)
                If P_55(i).ToUpper <> "ВСЕГО" Then
                    If MigrateKREDIT_to_SQL(iu, P_55(i), P_56(i), P_57(i), P_58(i), P_59(i), P_60(i), P_61(i), P_62(i)) <> 0 Then

                    End If
                End If
            Next
        End If

        ' P_19 rows run from 0 to UBound-1, as in the other groups that keep a spare last slot.
        If UBound(P_19) > 0 Then
            For i = 0 To UBound(P_19) - 1
                If P_19(i).ToString.ToUpper <> "ВСЕГО" Then
                    ' P_24(i) is passed ahead of P_19(i), and the first P01 row's P01 and P03 go
                    ' with every payment row.
                    If MigrateOPLATA_to_SQL(iu, P_01(0), P_03(0), P_24(i), P_19(i), P_20(i), P_21(i), P_22(i), P_23(i), P_25(i), P_26(i), P_27(i), P_28(i)) <> 0 Then

                    End If
                End If
            Next
        End If

        If UBound(P_29) > 0 Then
            For i = 0 To UBound(P_29) - 1
                ' Only the first five characters are compared here, so any value that begins with
                ' ВСЕГО is skipped, not just an exact match as in the other groups.
                If VB.Left(P_29(i).ToString.ToUpper, 5) <> "ВСЕГО" Then
                    If MigrateSPR_CONFIRM_to_SQL(iu, P_29(i), P_30(i), P_31(i), P_32(i), P_33(i), P_35(i), P_36(i), P_34(i)) <> 0 Then

                    End If
                End If

            Next
        End If

    End Sub ' ReadVBK_Kontrakt

End Class
End Namespace
