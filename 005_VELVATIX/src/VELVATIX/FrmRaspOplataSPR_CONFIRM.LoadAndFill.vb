' Loads one payment of the selected participant into the distribution form, reads the contract it
' refers to, and decides which distribution controls the user may use. The Load handler checks the
' participant id, then runs FillFields, the four grid loads and the two enabling routines in that
' order. FillFields runs U_OPLATA_SELECT_BY_ID, fills the text boxes, calls Read_DOGOVOR for
' contract details and sets blnRaspNotAllowed when the payment lacks a direction or operation
' code. SetEnblBtns reads that flag and the remainder text written by FillFields, so it must run
' after FillFields.
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by FillFields when the payment has no direction or no operation code; SetEnblBtns reads
    ''' it so distribution stays disabled even when other conditions would enable it.
    ''' </summary>
    Private blnRaspNotAllowed As Boolean = False

    ''' <summary>
    ''' Runs once when the form opens; everything after the participant check depends on the ids
    ''' saved on the form before it is shown.
    ''' </summary>
    Private Sub FrmRaspOplataSPR_CONFIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disposing the tab page also removes it from its tab control, so it never shows.
        ' Mono shows no page when the selected one goes: the first real page is selected before.
        TabControl1.SelectedTab = TabPageAuto
        TabPageNull.Dispose()

        ' A participant id of zero or below means none was chosen; the form reports it and closes
        ' without touching the database.
        If FrmRaspOplataSPR_CONFIRM.RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
        Else
            Call FillFields()                         'Заполняем поля на форме Распределение
            Call Load_Grid_AutoRaspr(0, 0)            'Грузим гриды на вкладках. По умолчанию выбираем самую верхнюю строку в каждом гриде
            Call Load_Grid_HandRaspr(0, 0)
            Call Load_Grid_AutoNotRaspr(0, 0)
            Call Load_Grid_HandNotRaspr(0, 0)

            ' These run after FillFields and the grid loads so that the remainder text and
            ' blnRaspNotAllowed are already set when buttons are enabled or disabled.
            Call SetEnblBtns()                        'Управление доступностью управляющих кнопок (Активировать или Деактивировать)
            Call SetEnblBtnsForAudit()                'Для аудитора: деактивируем элементы управления, ненужные для него
        End If
    End Sub

    ''' <summary>
    ''' Fetches one contract by id for the current participant and shows its number, date and
    ''' counterparty in txtDOG_Info; on success it also updates DOG_ID_Saved.
    ''' </summary>
    Private Sub Read_DOGOVOR(ByVal pDOG_ID As Integer)
        Dim Sql As String
        Dim DA As SqlDataAdapter
        Dim dstDG As New DataSet
        '
        '   Читаем Договор
        '
        Try
            Sql = "EXECUTE U_DOGOVOR_SELECT_BY_ID " & _
                  " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                ", @DOG_ID      = " & pDOG_ID.ToString

            DA = New SqlDataAdapter(Sql, gConString)
            DA.Fill(dstDG)

            ' With no rows the sub leaves DOG_ID_Saved and txtDOG_Info as they were; the Finally
            ' block still runs.
            If dstDG.Tables(0).Rows.Count <= 0 Then
                MsgError("Контракт, на который ссылается Платёж, не найден.", Me.Text)
                Exit Sub
            End If
            'Сохраняем необходимые Реквизиты Договора для распределения
            DOG_ID_Saved = dstDG.Tables(0).Rows(0)("DOG_ID")

            ' Builds text of the form "№ <N_KONTR>  от <D_KONTR as dd.MM.yyyy>  с <NAMEP>", with
            ' two spaces before each joining word.
            Me.txtDOG_Info.Text = "№ " & _
                                  dstDG.Tables(0).Rows(0)("N_KONTR").ToString.Trim & _
                                  "  от " & _
                                  Format(CDate(dstDG.Tables(0).Rows(0)("D_KONTR")), "dd.MM.yyyy") & _
                                  "  с " & _
                                  dstDG.Tables(0).Rows(0)("NAMEP").ToString.Trim

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs on every path, including the early Exit Sub and the error branch.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the payment by participant and payment id, copies its fields into the form, loads the
    ''' linked contract, and sets the form title from the payment type.
    ''' </summary>
    Private Sub FillFields()

        Dim Sql As String
        Dim DA As SqlDataAdapter
        Dim dst As New DataSet

        Dim s_VALNAME As String = ""
        Dim s_Message As String = ""

        Try
            Sql = "EXECUTE U_OPLATA_SELECT_BY_ID " & _
                " @RESIDENT_ID = " & FrmRaspOplataSPR_CONFIRM.RESIDENT_ID_Saved.ToString & _
                ", @OPL_ID      = " & FrmRaspOplataSPR_CONFIRM.OPL_ID_Saved.ToString
            '
            '   Читаем Платёж на распределение
            '
            DA = New SqlDataAdapter(Sql, gConString)
            DA.Fill(dst)
            '
            If dst.Tables(0).Rows.Count <= 0 Then
                ' A missing payment closes the form. The Finally block still closes
                ' the connection.
                MsgError("Платёж не найден. Обновите список Платежей", Me.Text)
                Me.Close()
                Exit Sub
            Else
                '
                'Если Платёж имеет договорные реквизиты - читаем его
                '
                If IsDBNull(dst.Tables(0).Rows(0)("PS_ID")) = False And IsDBNull(dst.Tables(0).Rows(0)("PS_DOG_ID")) = False And IsDBNull(dst.Tables(0).Rows(0)("PS_DOG_NPP")) = False Then
                    ' Contract reference taken from the PS requisites; all three PS fields must be
                    ' non-null.
                    Call Read_DOGOVOR(dst.Tables(0).Rows(0)("PS_DOG_ID"))
                End If
                '
                'Если Платёж имеет уже заполненные договорные реквизиты вариант для Валютных операций по Документам без договоров контр-ф могли еще не отработать
                '
                If IsDBNull(dst.Tables(0).Rows(0)("DOG_ID")) = False And IsDBNull(dst.Tables(0).Rows(0)("DOG_NPP")) = False Then
                    ' When the payment also has its own DOG_ID and DOG_NPP, this second call runs
                    ' after the first, so this contract is the one left in DOG_ID_Saved and
                    ' txtDOG_Info.
                    Call Read_DOGOVOR(dst.Tables(0).Rows(0)("DOG_ID"))
                End If
                If IsDBNull(dst.Tables(0).Rows(0)("D_REFER")) = True Then
                    txtD_REFER.Text = ""
                Else
                    txtD_REFER.Text = Format(CDate(dst.Tables(0).Rows(0)("D_REFER")), "dd.MM.yyyy")
                End If
                If IsDBNull(dst.Tables(0).Rows(0)("PS_ID")) = True Then
                    TxtN_PS.Text = ""
                Else
                    TxtN_PS.Text = dst.Tables(0).Rows(0)("N_PS")
                    ' PS_ID_Saved is only assigned when PS_ID is present; otherwise it keeps
                    ' whatever value it held before.
                    PS_ID_Saved = dst.Tables(0).Rows(0)("PS_ID").ToString
                End If

                'Направление операции
                If IsDBNull(dst.Tables(0).Rows(0)("DIRECTION")) = False Then
                    txtDIRECTION.Text = Trim(dst.Tables(0).Rows(0)("DIRECTION"))
                    ' Only codes 1 and 2 get a label: "1" becomes "1-зачисление", "2" becomes
                    ' "2-списание", any other value is shown as read.
                    If txtDIRECTION.Text = "1" Then
                        txtDIRECTION.Text = txtDIRECTION.Text & "-зачисление"
                    ElseIf txtDIRECTION.Text = "2" Then
                        txtDIRECTION.Text = txtDIRECTION.Text & "-списание"
                    End If
                Else
                    Me.txtDIRECTION.Text = ""
                End If
                'Дополнительная информация по Платежному Сообщению: код вал. операции
                If IsDBNull(dst.Tables(0).Rows(0)("KODOP")) = False Then
                    txtKODOP.Text = Trim(dst.Tables(0).Rows(0)("KODOP"))
                Else
                    txtKODOP.Text = ""
                End If

                '
                ' Читаем валюту и сумму платежа (оплаты) по ПС на начало распределения
                '
                '******************************
                'Дополнительная информация по Платежному Сообщению: Валюта платежа 
                If IsDBNull(dst.Tables(0).Rows(0)("VALP")) = False Then
                    TxtVALP.Text = Trim(dst.Tables(0).Rows(0)("VALP"))
                    '
                    ' поиск наименования валюты
                    '
                    If ReadValutaName(TxtVALP.Text.Trim, s_VALNAME, s_Message) = 0 Then
                        TxtNameVALP.Text = s_VALNAME
                    Else
                        MsgBox(s_Message)
                    End If
                Else
                    Me.TxtVALP.Text = ""
                End If
                'Дополнительная информация по Платежному Сообщению: Сумма платежа 
                If IsDBNull(dst.Tables(0).Rows(0)("SUMP")) = False Then
                    TxtSUMP.Text = Trim(dst.Tables(0).Rows(0)("SUMP"))
                Else
                    Me.TxtSUMP.Text = ""
                End If
                '
                ' Читаем валюту и сумму контракта по ПС на начало распределения
                '
                '******************************
                'Дополнительная информация по Платежному Сообщению: !!!ВАЛЮТА кОНТРАКТА!!!! 

                If IsDBNull(dst.Tables(0).Rows(0)("VALK")) = False Then
                    TxtVALK.Text = Trim(dst.Tables(0).Rows(0)("VALK"))
                    '
                    ' поиск наименования валюты
                    '
                    If ReadValutaName(TxtVALK.Text.Trim, s_VALNAME, s_Message) = 0 Then
                        TxtNameVALK.Text = s_VALNAME
                    Else
                        MsgBox(s_Message)
                    End If
                Else
                    Me.TxtVALK.Text = ""
                End If
                'Дополнительная информация по Платежному Сообщению: Сумма Контракта
                If IsDBNull(dst.Tables(0).Rows(0)("SUMK")) = False Then
                    TxtSUMK.Text = Trim(dst.Tables(0).Rows(0)("SUMK"))
                Else
                    Me.TxtSUMK.Text = ""
                End If

                '
                ' Читаем состояние распределения платежа
                '
                '******************************
                'Сумма распределенных средств
                If IsDBNull(dst.Tables(0).Rows(0)("SUMK_RASP_ALL")) = False Then
                    TxtRasp_SUMK_Raspred_All.Text = Trim(dst.Tables(0).Rows(0)("SUMK_RASP_ALL"))
                    ' The raw database value is written first and then reformatted in place by
                    ' FormatInputSum.
                    FormatInputSum(TxtRasp_SUMK_Raspred_All)
                Else
                    Me.TxtRasp_SUMK_Raspred_All.Text = ""
                End If
                'Сумма распределенных средств, относящихся возврату  
                If IsDBNull(dst.Tables(0).Rows(0)("SUMK_RASP_VOZV")) = False Then
                    TxtRasp_SUMK_Raspred_Vozvrat.Text = Trim(dst.Tables(0).Rows(0)("SUMK_RASP_VOZV"))
                    FormatInputSum(TxtRasp_SUMK_Raspred_Vozvrat)
                Else
                    Me.TxtRasp_SUMK_Raspred_Vozvrat.Text = ""
                End If
                'Сумма распределенных средств, относящихся предоплате 
                If IsDBNull(dst.Tables(0).Rows(0)("SUMK_RASP_PD")) = False Then
                    TxtRasp_SUMK_Raspred_PD.Text = Trim(dst.Tables(0).Rows(0)("SUMK_RASP_PD"))
                    FormatInputSum(TxtRasp_SUMK_Raspred_PD)
                Else
                    Me.TxtRasp_SUMK_Raspred_PD.Text = ""
                End If

                'Остаток Суммы контракта, не распределенный на ПД
                If IsDBNull(dst.Tables(0).Rows(0)("SUMK_OSTATOK")) = False Then
                    TxtRasp_SUMK_Ostatok.Text = Trim(dst.Tables(0).Rows(0)("SUMK_OSTATOK"))
                    ' Colour is decided from the database value, not the formatted text: a
                    ' remainder of 0 gives light green, any other value such as 12.5 gives yellow.
                    If dst.Tables(0).Rows(0)("SUMK_OSTATOK") = 0 Then
                        TxtRasp_SUMK_Ostatok.BackColor = Color.LightGreen
                    Else
                        TxtRasp_SUMK_Ostatok.BackColor = Color.Yellow
                    End If
                    FormatInputSum(TxtRasp_SUMK_Ostatok)
                Else
                    Me.TxtRasp_SUMK_Ostatok.Text = ""
                    ' A null remainder resets the box to the standard control colour, and
                    ' SetEnblBtns then treats the empty text as nothing to distribute.
                    Me.TxtRasp_SUMK_Ostatok.BackColor = SystemColors.Control
                End If
                '
                'Определяем тип Платежного Сообщения для дальнейшей работы со списком ПД
                '
                Dim strDirection As String = ""
                Dim strKODOP As String = ""
                Dim strTYPE As String = ""
                ' Reset on every call so a flag left from an earlier payment does not block this
                ' one.
                blnRaspNotAllowed = False
                'Направление операции
                If IsDBNull(dst.Tables(0).Rows(0)("DIRECTION")) = True Then
                    strDirection = ""
                    ' Disabling the buttons here is not enough on its own, because SetEnblBtns may
                    ' enable them again; the flag is what keeps them off. Both this and the
                    ' operation code check can fire, showing two messages.
                    blnRaspNotAllowed = True
                    MsgError("В Платёже не указано направление. Распределение невозможно.", Me.Text)
                    btnAutoRasp.Enabled = False
                    btnHandRasp.Enabled = False
                    TxtSumRasp.Enabled = False
                Else
                    ' The raw database value is passed on, not the labelled text shown in
                    ' txtDIRECTION.
                    strDirection = dst.Tables(0).Rows(0)("DIRECTION")
                End If
                'Код валютной операции
                If IsDBNull(dst.Tables(0).Rows(0)("KODOP")) = True Then
                    strKODOP = ""
                    blnRaspNotAllowed = True
                    MsgError("В Платёже не указан код валютной операции. Распределение невозможно.", Me.Text)
                    btnAutoRasp.Enabled = False
                    btnHandRasp.Enabled = False
                    TxtSumRasp.Enabled = False
                Else
                    strKODOP = dst.Tables(0).Rows(0)("KODOP")
                End If
                'Вид договора
                If IsDBNull(dst.Tables(0).Rows(0)("TYPE")) = True Then
                    strTYPE = ""
                Else
                    strTYPE = dst.Tables(0).Rows(0)("TYPE")
                End If
                '
                'Определяем, к какому типу Платежных Сообщений относится выбранный для Распределения Платеж
                '
                intTYPE_Oplata = CheckOplataForRaspredToSPR_CONFIRM(strKODOP, strDirection, strTYPE)
                ' The title is rebuilt from its base each time; intTYPE_Oplata values 1 to 4 add a
                ' suffix, and any other value leaves the base title.
                Me.Text = "Распределение Платежа на ПД"
                Select Case intTYPE_Oplata
                    Case 1
                        Me.Text = Me.Text & " (Экспорт товаров)"
                    Case 2
                        Me.Text = Me.Text & " (Импорт товаров)"
                    Case 3
                        Me.Text = Me.Text & " (Экспорт услуг)"
                    Case 4
                        Me.Text = Me.Text & " (Импорт услуг)"
                End Select
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the controls on the undistributed and distributed tabs from the grid row
    ''' counts, the remaining contract amount and blnRaspNotAllowed.
    ''' </summary>
    Private Sub SetEnblBtns()
        'Управляем доступностью элементов управления на вкладке Нераспределённые Суммы контракта
        If GridsNotRaspRowCount <= 0 OrElse TxtRasp_SUMK_Ostatok.Text.Trim = "" OrElse CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) <= 0 Then
            ' OrElse stops at the first true test, so an empty remainder never reaches CDbl. For
            ' example, with rows present, a remainder of 150.00 and the flag False, the Else
            ' branch enables everything; a remainder of 0 disables all five controls.
            btnSelectNotRasp.Enabled = False
            btnUnSelectNotRasp.Enabled = False

            btnAutoRasp.Enabled = False
            btnHandRasp.Enabled = False
            TxtSumRasp.Enabled = False
        Else
            btnSelectNotRasp.Enabled = True
            btnUnSelectNotRasp.Enabled = True

            ' With rows and a positive remainder, selection stays available, but distribution
            ' follows blnRaspNotAllowed.
            btnAutoRasp.Enabled = Not blnRaspNotAllowed
            btnHandRasp.Enabled = Not blnRaspNotAllowed
            TxtSumRasp.Enabled = Not blnRaspNotAllowed
        End If

        'Управляем доступностью элементов управления на вкладке Распределённые Суммы контракта
        If GridsRaspRowCount <= 0 Then
            ' Cancelling distribution depends only on whether the distributed grids hold rows, not
            ' on the remainder or blnRaspNotAllowed.
            btnSelectRasp.Enabled = False
            btnUnSelectRasp.Enabled = False

            btnAutoCancel.Enabled = False
            btnHandCancel.Enabled = False
            TxtSumCancelRasp.Enabled = False
        Else
            btnSelectRasp.Enabled = True
            btnUnSelectRasp.Enabled = True

            btnAutoCancel.Enabled = True
            btnHandCancel.Enabled = True
            TxtSumCancelRasp.Enabled = True
        End If

    End Sub

End Class

End Namespace
