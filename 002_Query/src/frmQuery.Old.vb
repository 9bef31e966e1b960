Imports System.Data.SqlClient

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any other code here touches a control field, because
    ''' until then every designer field is Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, this is being called from the finalizer, and other managed
        ' objects must not be touched, so the component container is released only on an explicit
        ' Dispose.
        If disposing Then
            ' The container is Nothing when the designer placed no components that need it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always reached, whatever the value of disposing, so the base form still releases its
        ' window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

    ''' <summary>
    ''' These lists are created with the form, so they start empty rather than Nothing.
    ''' </summary>
    Public SelectedItemsInListColumnsPanel2 As New ArrayList ' ласс используетс€ дл€ хранени€ выбранных пользователем элементов основного диалога выбора столбцов
    Public NotSelectedItemsInListColumnsPanel2 As New ArrayList ' ласс используетс€ дл€ хранени€ невыбранных пользователем элементов основного диалога выбора столбцов
    Public AllItemsInListColumnsPanel2 As New ArrayList

    ' ћассив значений предыдущих введенных значений и типа введенных значений в
    ' текстовом редакторе пользовательских услови€х дл€ проверки правильности введенных значений и их типов

End Class
