' Builds the column layout for the payment totals grid in the shared array gGridFrmOplataItogi: a
' currency-code column, then credited, debited and difference amounts, first in the payment
' currency and then in the contract price currency. Each entry sets a display order, a header, a
' data field name, a width, an alignment and a format. The parallel _User fields start with the
' same values. Once all seven entries are written, the array is passed with the section name
' "FrmOplataItogi" to GetIniValuesTSForGrids, so that call must stay last.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb


Namespace VELVATIX
Partial Module TSGrids
    Public Sub MakeTSForGridFrmOplataItogi()
        ' Shrinks the array to one slot, dropping entries left by any earlier call; slot 0
        ' survives, but the first block overwrites it.
        ReDim Preserve gGridFrmOplataItogi(0)

        Dim Indx As Integer = 0

        ' Each block grows the array by one and fills the slot just below the new top: here UBound
        ' becomes 1 and Indx 0, and after the seventh block Indx is 6 and UBound 7, so the top
        ' slot keeps default values and the filled columns are 0 to UBound-1.
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 0
            .NPP_User = 0
            ' vbCrLf breaks the grid header over two lines, while HeaderText_User holds the same
            ' words on one line.
            .HeaderText = "Код" & vbCrLf & "валюты"
            .HeaderText_User = "Код валюты"
            .MappingName = "KodVal"
            .Width = 80
            .Width_User = 80
            .Alignment = HorizontalAlignment.Center
            ' An empty format shows the currency code as stored; the amount columns below use N2,
            ' two decimals with group separators.
            .Format = ""
            .Enabled = True
        End With

        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 1
            .NPP_User = 1
            .HeaderText = "Зачислено" & vbCrLf & "в валюте" & vbCrLf & "платежа"
            .HeaderText_User = "Зачислено в валюте платежа"
            .MappingName = "ZachisVP"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 2
            .NPP_User = 2
            .HeaderText = "Списано" & vbCrLf & "в валюте" & vbCrLf & "платежа"
            .HeaderText_User = "Списано в валюте платежа"
            .MappingName = "SpisVP"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 3
            .NPP_User = 3
            .HeaderText = "Разница" & vbCrLf & "в валюте" & vbCrLf & "платежа"
            .HeaderText_User = "Разница в валюте платежа"
            .MappingName = "RaznVP"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        ' Columns 4 to 6 repeat the payment-currency trio for the contract price currency, with
        ' the same width, alignment and format.
        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 4
            .NPP_User = 4
            .HeaderText = "Зачислено" & vbCrLf & "в валюте" & vbCrLf & "цены контракта"
            .HeaderText_User = "Зачислено в валюте цены контракта"
            .MappingName = "ZachisVK"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 5
            .NPP_User = 5
            .HeaderText = "Списано" & vbCrLf & "в валюте" & vbCrLf & "цены контракта"
            .HeaderText_User = "Списано в валюте цены контракта"
            .MappingName = "SpisVK"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        ReDim Preserve gGridFrmOplataItogi(UBound(gGridFrmOplataItogi) + 1)
        Indx = UBound(gGridFrmOplataItogi) - 1
        With gGridFrmOplataItogi(Indx)
            .NPP = 6
            .NPP_User = 6
            .HeaderText = "Разница" & vbCrLf & "в валюте" & vbCrLf & "цены контракта"
            .HeaderText_User = "Разница в валюте цены контракта"
            .MappingName = "RaznVK"
            .Width = 120
            .Width_User = 120
            .Alignment = HorizontalAlignment.Right
            .Format = "N2"
            .Enabled = True
        End With

        GetIniValuesTSForGrids("FrmOplataItogi", gGridFrmOplataItogi)
    End Sub
End Module
End Namespace
