' Loads one contract record, chosen by the saved resident, contract and sequence-number values,
' through the U_DOGOVOR_SELECT_BY_NPP stored procedure, and copies its columns into the form's
' text boxes, combo boxes and check box. When the record is found, the add and edit buttons are
' enabled and the participants' contracts are loaded with Load_DOGOVOR_IN_PART. The Save button
' runs either the add or the edit routine, depending on the Priz_ADD flag.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

#Region " DECLARATION "

    '   --- Наборы данных 

    ' --- Здесь будет храниться текущий обозначенный символ валюты

#End Region

#Region " READ DOGOVOR "

    Private Sub Read_DOGOVOR()

        Dim SelDA As SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer

        Const cMethodName As String = "Read_DOGOVOR()"

        ' --- Выполняем хранимую процедуру  
        Try
            ' The call is built by joining the three saved identifiers into the text, and
            ' gConString serves as the adapter's connection.
            SelDA = New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP " & _
                                       " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                       ", @DOG_ID      = " & DOG_ID_Saved.ToString & _
                                       ", @DOG_NPP     = " & DOG_NPP_Saved.ToString, _
                                       gConString)
            ' Fill opens the connection if it is closed; the Finally block closes it whatever the
            ' outcome.
            SelDA.Fill(ds)

            ' --- Не найдена
            If ds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Договор не найден.", Me.Text)
                ' The form is closed when no row is found. The Finally block still
                ' runs after Exit Sub.
                Me.Close()
                Exit Sub
            End If

            ' --- Партнер
            For i = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                If CType(Me.DS_InPartner.Tables(0).Rows(i)("PARTNER_ID"), Integer) = CType(ds.Tables(0).Rows(0)("PARTNER_ID"), Integer) Then
                    cmbListInPartner.SelectedIndex = i
                End If
            Next

            tbN_KONTR.Text = Trim(CType(ds.Tables(0).Rows(0)("N_KONTR"), String))

            ' The date is shown as two-digit day, two-digit month and four-digit year, separated
            ' by dots.
            tbD_KONTR.Text = Format(ds.Tables(0).Rows(0)("D_KONTR"), "dd.MM.yyyy")

            ' --- Доп. соглашение №
            If IsDBNull(ds.Tables(0).Rows(0)("N_DOPSOGL")) Then
                tbN_DOPSOGL.Text = ""
            Else
                tbN_DOPSOGL.Text = Trim(CType(ds.Tables(0).Rows(0)("N_DOPSOGL"), String))
            End If

            ' --- от
            If IsDBNull(ds.Tables(0).Rows(0)("D_DOPSOGL")) Then
                tbD_DOPSOGL.Text = ""
            Else
                tbD_DOPSOGL.Text = Format(ds.Tables(0).Rows(0)("D_DOPSOGL"), "dd.MM.yyyy")
            End If

            ' FindStringExact returns -1 when no item matches, which clears the selection;
            ' strKVALK then takes the combo's trimmed text.
            cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(CType(ds.Tables(0).Rows(0)("KVALK"), String)))
            strKVALK = cmbKVALK.Text.Trim

            If IsDBNull(ds.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(CType(ds.Tables(0).Rows(0)("SUMK"), String))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("D_END")) Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(ds.Tables(0).Rows(0)("D_END"), "dd.MM.yyyy")
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("R3_G7")) Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(CType(ds.Tables(0).Rows(0)("R3_G7"), String))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("F2_R3_G8")) Then
                tbF2_R3_G8.Text = ""
            Else
                tbF2_R3_G8.Text = Trim(CType(ds.Tables(0).Rows(0)("F2_R3_G8"), String))
            End If

            ' The check box shows only whether the column holds a value, not what that value is.
            If IsDBNull(ds.Tables(0).Rows(0)("F2_R3_G9")) Then
                chkF2_R3_G9.Checked = False
            Else
                chkF2_R3_G9.Checked = True
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("F2_R3_G10")) Then
                cmbF2_R3_G10.Text = ""
            Else
                ' Unlike the exact matches used for the other combos, FindString picks the first
                ' item that begins with the stored text.
                cmbF2_R3_G10.SelectedIndex = cmbF2_R3_G10.FindString(ds.Tables(0).Rows(0)("F2_R3_G10").ToString.Trim)
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("VID_USLUG")) Then
                cmbVID_USLUG.Text = ""
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(ds.Tables(0).Rows(0)("VID_USLUG").ToString.Trim)
            End If

            ' These buttons are enabled only after a record has loaded, because the not-found path
            ' exits before reaching them.
            btnAddDOG_NPP.Enabled = True
            btnEditDogovor.Enabled = True

            ' --- Читаем договора участников
            Load_DOGOVOR_IN_PART(0)

        Catch ExSQL As Exception
            ' Any exception ends up here, and the form stays open with whatever fields were
            ' already filled.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & vbCrLf & ExSQL.Message.ToString, Me.Text)
        Finally
            ' --- Если соединение в каком-то состоянии, то закроем его
            gConString.Close()
        End Try

    End Sub

#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A true Priz_ADD saves as a new record; otherwise the loaded one is edited.
        If Priz_ADD Then
            AddPS()
        Else
            EditPS()
        End If
    End Sub

End Class
End Namespace
