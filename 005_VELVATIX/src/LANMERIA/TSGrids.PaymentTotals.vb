' Builds the column layout for a totals grid of contract payments from a bank letter: a currency
' code column, then credited, debited and difference amounts in the payment currency, then the
' same three in the contract price currency. The one procedure fills the module-level array
' gGridFrmOplataItogi one descriptor at a time. It then hands the whole array to
' GetIniValuesTSForGrids under the name FrmOplataItogi. Each call rebuilds the array from scratch.
Option Strict Off
Option Explicit On
Namespace LANMERIA
Partial Module TSGrids


    ''' <summary>
    ''' Each block grows the array by one and fills the element just below the new upper bound.
    ''' After the seven blocks, indices 0 to 6 hold columns and index 7 is a default element added
    ''' by the last ReDim.
    ''' </summary>
    Sub MakeTSForGridFrmOplataItogi()

        Dim k As Integer

        ' Cuts the array down to a single element, dropping columns left by an earlier call. ReDim
        ' Preserve with an upper bound of 0 keeps element 0's old contents, and the first block
        ' then overwrites its fields one by one.
        ReDim Preserve gGridFrmOplataItogi(0)
        k = 0

        'Итоги по контрактам по письму из банка
        'Код
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        ' The upper bound is now 1, so k is 0. In every block k is one below the upper bound, so
        ' the SpisVK block raises it to 6 and writes index 5.
        k = UBound(gGridFrmOplataItogi) - 1
        ' In every block, NPP and NPP_User both equal the array index the column is written to.
        gGridFrmOplataItogi(k).NPP = 0
        gGridFrmOplataItogi(k).NPP_User = 0
        ' HeaderText splits the caption over lines with vbNewLine for the grid header, while
        ' HeaderText_User holds the same words on one line.
        gGridFrmOplataItogi(k).HeaderText = "Код" & vbNewLine & "валюты"
        gGridFrmOplataItogi(k).HeaderText_User = "Код валюты"
        gGridFrmOplataItogi(k).MappingName = "KodVal"
        gGridFrmOplataItogi(k).Width = 80
        gGridFrmOplataItogi(k).Width_User = 80
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Center
        gGridFrmOplataItogi(k).Format = ""
        gGridFrmOplataItogi(k).Enabled = True

        'ZachisVP
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 1
        gGridFrmOplataItogi(k).NPP_User = 1
        gGridFrmOplataItogi(k).HeaderText = "Зачислено" & vbNewLine & "в валюте" & vbNewLine & "платежа"
        gGridFrmOplataItogi(k).HeaderText_User = "Зачислено в валюте платежа"
        gGridFrmOplataItogi(k).MappingName = "ZachisVP"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        ' N2 shows amounts with two decimals and group separators. All six amount columns share
        ' this format, a width of 120 and right alignment; only the code column differs, with a
        ' width of 80 and centred text.
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        'SpisVP
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 2
        gGridFrmOplataItogi(k).NPP_User = 2
        gGridFrmOplataItogi(k).HeaderText = "Списано" & vbNewLine & "в валюте" & vbNewLine & "платежа"
        gGridFrmOplataItogi(k).HeaderText_User = "Списано в валюте платежа"
        gGridFrmOplataItogi(k).MappingName = "SpisVP"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        'RaznVP
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 3
        gGridFrmOplataItogi(k).NPP_User = 3
        gGridFrmOplataItogi(k).HeaderText = "Разница" & vbNewLine & "в валюте" & vbNewLine & "платежа"
        gGridFrmOplataItogi(k).HeaderText_User = "Разница в валюте платежа"
        gGridFrmOplataItogi(k).MappingName = "RaznVP"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        'ZachisVK
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 4
        gGridFrmOplataItogi(k).NPP_User = 4
        gGridFrmOplataItogi(k).HeaderText = "Зачислено" & vbNewLine & "в валюте" & vbNewLine & "цены контракта"
        gGridFrmOplataItogi(k).HeaderText_User = "Зачислено в валюте цены контракта"
        gGridFrmOplataItogi(k).MappingName = "ZachisVK"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        'SpisVK
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 5
        gGridFrmOplataItogi(k).NPP_User = 5
        gGridFrmOplataItogi(k).HeaderText = "Списано" & vbNewLine & "в валюте" & vbNewLine & "цены контракта"
        gGridFrmOplataItogi(k).HeaderText_User = "Списано в валюте цены контракта"
        gGridFrmOplataItogi(k).MappingName = "SpisVK"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        'RaznVK
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        k = UBound(gGridFrmOplataItogi) - 1
        gGridFrmOplataItogi(k).NPP = 6
        gGridFrmOplataItogi(k).NPP_User = 6
        gGridFrmOplataItogi(k).HeaderText = "Разница" & vbNewLine & "в валюте" & vbNewLine & "цены контракта"
        gGridFrmOplataItogi(k).HeaderText_User = "Разница в валюте цены контракта"
        gGridFrmOplataItogi(k).MappingName = "RaznVK"
        gGridFrmOplataItogi(k).Width = 120
        gGridFrmOplataItogi(k).Width_User = 120
        gGridFrmOplataItogi(k).Alignment = HorizontalAlignment.Right
        gGridFrmOplataItogi(k).Format = "N2"
        gGridFrmOplataItogi(k).Enabled = True

        ' Runs only after all seven columns are filled, so it receives the complete array, with
        ' FrmOplataItogi as the name that identifies this grid.
        GetIniValuesTSForGrids("FrmOplataItogi", gGridFrmOplataItogi)

    End Sub

End Module
End Namespace
