' Holds the controls and working state of a Windows Forms form, along with its constructor and its
' Dispose override. Every control is a Friend WithEvents field, so any method with a matching
' Handles clause is attached as soon as the field is assigned. The constructor builds the controls
' through InitializeComponent, and Dispose releases the components container before the base form
' cleans up. Option Strict Off permits late binding and implicit narrowing conversions throughout
' the class.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
#Region "Объявление Namespace'ов"
Imports Microsoft.Win32
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
#End Region

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeftAll As System.Windows.Forms.Button
    Friend WithEvents ListColumnsPanel1 As System.Windows.Forms.ListBox
    Friend WithEvents TWTables As System.Windows.Forms.TreeView
    Friend WithEvents ListData As System.Windows.Forms.ListBox
    Friend WithEvents btnLookData As System.Windows.Forms.Button
    Friend WithEvents BtnBackPanel1 As System.Windows.Forms.Button
    Friend WithEvents PanelOrd As System.Windows.Forms.Panel
    Friend WithEvents btnNextPanel1 As System.Windows.Forms.Button
    Friend WithEvents BtnCancelPanel1 As System.Windows.Forms.Button
    Friend WithEvents ListColumnsPanel2 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelPanel2 As System.Windows.Forms.Panel
    Friend WithEvents GBPanel2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddCondition As System.Windows.Forms.Button
    Friend WithEvents ChkAllColumns As System.Windows.Forms.CheckBox
    Friend WithEvents BtnBackPanel2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNextPanel2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCancelPanel2 As System.Windows.Forms.Button
    Friend WithEvents cmbOrder1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbOrder2 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelUsl As System.Windows.Forms.Panel
    Friend WithEvents cmbOrder3 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelQuery As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbASC3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDESC3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbASC2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDESC2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbASC1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbDESC1 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnBackPanel3 As System.Windows.Forms.Button
    Friend WithEvents btnSaveOtchet As System.Windows.Forms.Button
    Friend WithEvents btnOpenInExcel As System.Windows.Forms.Button
    Friend WithEvents BtnCancelPanel3 As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents ChkShowCaptionColumns As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSaveQueryAs As System.Windows.Forms.Button
    Friend WithEvents btnRightAll As System.Windows.Forms.Button
    Friend WithEvents BtnTop As System.Windows.Forms.Button
    Friend WithEvents BtnBot As System.Windows.Forms.Button
    Friend WithEvents TTBtn As System.Windows.Forms.ToolTip
    Friend WithEvents btnLeft As System.Windows.Forms.Button

    ''' <summary>
    ''' Dim at class level makes this field Private. As an Integer it starts at 0.
    ''' </summary>
    Dim Node_id As Integer
    ''' <summary>
    ''' The single As clause applies to all three names, so each is a String and starts as Nothing.
    ''' </summary>
    Public Query1, Query2, Query3 As String

    ''' <summary>
    ''' These lists are created when the field is initialised, so they are not Nothing once the form
    ''' is constructed. ArrayList stores Object, so items read back rely on the implicit conversions
    ''' that Option Strict Off allows.
    ''' </summary>
    Public SelectedItemsInListColumnsPanel2 As New System.Collections.ArrayList
    Public NotSelectedItemsInListColumnsPanel2 As New System.Collections.ArrayList
    Public AllItemsInListColumnsPanel2 As New System.Collections.ArrayList

    ''' <summary>
    ''' Starts at 0, which is also the first valid ListBox index.
    ''' </summary>
    Dim CurrentIndexInListColumnsPanel2 As Integer


    Public Arrays As New ArrayList
    ''' <summary>
    ''' Dim makes this list Private, unlike the Public Arrays list above it.
    ''' </summary>
    Dim Types As New ArrayList

    ''' <summary>
    ''' Starts as the string "0", while PrevTableName starts as Nothing, so the two fields begin
    ''' with different values.
    ''' </summary>
    Public TableName As String = "0"
    Public PrevTableName As String

    ''' <summary>
    ''' Both fields start as Nothing until code in this class assigns them.
    ''' </summary>
    Private ExcelPath As String
    Private ExcelVer As String

    Public tmpArrays As New ArrayList()
    Private tmpHelp As New ArrayList()
    Private tmpTypes As New ArrayList()

    Private help As New ArrayList()

    ''' <summary>
    ''' Two separate PrevValue instances are created, so Prev and Prev2 do not share state.
    ''' </summary>
    Private Prev As New PrevValue()
    Private Prev2 As New PrevValue()

    ''' <summary>
    ''' The default extension has no leading dot.
    ''' </summary>
    Private ExcelExt As String = "xls"

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from finalization, and then managed members must
        ' not be touched. The Nothing check covers a form whose components container was never
        ' created.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' components was Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class

#Region "Объявление Imports"
#End Region
