Imports System.Data.SqlClient
Imports ADMIN.UserImpersonation
Imports ADMIN.Config
Imports System.IO
Imports System.Runtime.InteropServices 
Imports System.Text

Module INIFILES
    ' Declaration for INI Access 

    ' Get an INI Value 
    Public Function GetIni(ByVal AppName As String, ByVal KeyWord As String) As String
        Dim myString As String
        Dim myLength As Integer
        myString = Space(255)
        myLength = GetProfileString(AppName, KeyWord, "", myString, Len(myString))
        GetIni = Left(myString, myLength)
    End Function

    Public Function GetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal FileName As String) As String
        Dim obj As System.Text.StringBuilder = New System.Text.StringBuilder(255)
        GetPrivateProfileString(AppName, KeyWord, "", obj, obj.Capacity, FileName)
        GetPrivateIni = Trim(obj.ToString)
    End Function

    ' Set an INI Value 
    Public Sub SetIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String)
        WriteProfileString(AppName, KeyWord, KeyVal)
    End Sub

    Public Sub SetPrivateIni(ByVal AppName As String, ByVal KeyWord As String, ByVal KeyVal As String, ByVal FileName As String)
        WritePrivateProfileString(AppName, KeyWord, KeyVal, FileName)
    End Sub

    ' Get the user's system directory 
    Public Function SystemDirectory() As String
        Dim myLength As Integer
        Dim myString As String = ""
        myString = myString.PadRight(145)
        myLength = GetSystemDirectory(myString, Len(myString))
        SystemDirectory = Left(myString, myLength)
    End Function
    ' Get the user's windows directory 
    Public Function WindowsDirectory() As String
        Dim myLength As Integer
        Dim myString As String = ""
        myString = myString.PadRight(145)
        myLength = GetWindowsDirectory(myString, Len(myString))
        WindowsDirectory = Left(myString, myLength)
    End Function
End Module
Public Class ItemMy
    Private _name As String
    Private _id As Int32
    Public Sub New(ByVal Name As String, ByVal Id As Int32)
        _name = Name
        _id = Id
    End Sub
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property
    Public ReadOnly Property Id() As Int32
        Get
            Return _id
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return _name

    End Function
End Class

Public Class TreeViewExtended
    Inherits System.Windows.Forms.TreeView
    ''' <summary>
	''' Private member variables to hold the read\write property settings
	''' </summary>
    Private m_DataSource As DataTable
    Private m_KeyMember As String
    Private m_ValueMember As String
    Private m_DisplayMember As String
    Private m_ParentMember As String
    Private m_StateImageList As ImageList

    ''' <summary>
    ''' create params to get the scrollbars to appear for horizontal scrolling
    ''' </summary>
    Private Const WS_HSCROLL As Integer = &H100000
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or WS_HSCROLL
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' export old protected member to allow checkbox support
    ''' </summary>
    Private Const TV_FIRST As Integer = &H1100
    Private Const TVM_SETIMAHELIST As Integer = (TV_FIRST + 9)
    Private Const TVSIL_STATE As Integer = 2
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        Me.SetStateImageList()
    End Sub
    Public Property StateImageList() As ImageList
        Get
            Return Me.m_StateImageList
        End Get
        Set(ByVal Value As ImageList)
            Me.m_StateImageList = Value
            Me.SetStateImageList()
        End Set
    End Property
    Private Sub SetStateImageList()
        If MyBase.IsHandleCreated = True And Not m_StateImageList Is Nothing Then
            Me.DefWndProc(Message.Create(Me.Handle, TVM_SETIMAHELIST, New IntPtr(TVSIL_STATE), Me.m_StateImageList.Handle))
        End If
    End Sub

    Public Property KeyMember() As String
        Get
            Return Me.m_KeyMember
        End Get
        Set(ByVal Value As String)
            Me.m_KeyMember = Value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return Me.m_ValueMember
        End Get
        Set(ByVal Value As String)
            Me.m_ValueMember = Value
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return Me.m_DisplayMember
        End Get
        Set(ByVal Value As String)
            Me.m_DisplayMember = Value
        End Set
    End Property

    Public Property ParentMember() As String
        Get
            Return Me.m_ParentMember
        End Get
        Set(ByVal Value As String)
            Me.m_ParentMember = Value
        End Set
    End Property

    Public Property DataSource() As DataTable
        Get
            Return Me.m_DataSource
        End Get
        Set(ByVal Value As DataTable)
            Me.m_DataSource = Value
        End Set
    End Property

    Public Sub BuildTree()
        Dim TLoop As Integer
        Dim TRow As DataRow
        Dim TmpNode As TreeNode

        Nodes.Clear()
        For TLoop = 0 To Me.m_DataSource.Rows.Count - 1
            TRow = Me.m_DataSource.Rows(TLoop)
            If TRow.Item(Me.m_ParentMember).ToString = "" Then
                'Если это корень(точка входа в меню), то добавляем, и ищем всех его подузлов  
                TmpNode = New TreeNode
                TmpNode.Tag = New ItemMy(CStr(TRow.Item(Me.m_ValueMember)), CInt(TRow.Item(Me.m_KeyMember)))
                TmpNode.Text = TRow.Item(Me.m_DisplayMember).ToString
                Nodes.Add(TmpNode)

                Me.LoadSubNodes(TmpNode)
            End If
        Next
    End Sub

    Private Sub LoadSubNodes(ByVal ParentNode As TreeNode)
        Dim ChildNodes() As DataRow
        Dim FilterCriteria As String
        Dim TRow As DataRow
        Dim TmpNode As TreeNode

        FilterCriteria = Me.m_ParentMember + " = '{0}'"
        ChildNodes = Me.m_DataSource.Select(String.Format(FilterCriteria, ParentNode.Tag.Id))
        'Ищем подузлы 
        For Each TRow In ChildNodes
            'Если это подузел, то добавляем, и ищем всех его подузлов 
            TmpNode = New TreeNode
            TmpNode.Tag = New ItemMy(CStr(TRow.Item(Me.m_ValueMember)), CInt(TRow.Item(Me.m_KeyMember)))
            TmpNode.Text = TRow.Item(Me.m_DisplayMember).ToString
            ParentNode.Nodes.Add(TmpNode)

            Me.LoadSubNodes(TmpNode)
        Next
    End Sub
    Public Function FindNodeByTag(ByVal Tag As String) As TreeNode
        Dim node As TreeNode
        Dim nodeFind As TreeNode
        FindNodeByTag = Nothing
        For Each node In Nodes
            nodeFind = FindNodeByTag(node, Tag)
            If Not nodeFind Is Nothing Then
                FindNodeByTag = nodeFind
                Exit For
            End If
        Next

    End Function
    Private Function FindNodeByTag(ByVal nodeParent As TreeNode, ByVal Tag As String)
        Dim node As TreeNode
        Dim nodeFind As TreeNode
        FindNodeByTag = Nothing
        If nodeParent.Tag.Name = Tag Then Return nodeParent

        For Each node In nodeParent.Nodes
            nodeFind = FindNodeByTag(node, Tag)
            If Not nodeFind Is Nothing Then
                FindNodeByTag = nodeFind
                Exit For
            End If
        Next
    End Function

    Public Function FindNodeByTag(ByVal Tag As Int32) As TreeNode
        Dim node As TreeNode
        Dim nodeFind As TreeNode
        FindNodeByTag = Nothing
        For Each node In Nodes
            nodeFind = FindNodeByTag(node, Tag)
            If Not nodeFind Is Nothing Then
                FindNodeByTag = nodeFind
                Exit For
            End If
        Next

    End Function
    Private Function FindNodeByTag(ByVal nodeParent As TreeNode, ByVal Tag As Int32)
        Dim node As TreeNode
        Dim nodeFind As TreeNode
        FindNodeByTag = Nothing
        If nodeParent.Tag.Id = Tag Then Return nodeParent

        For Each node In nodeParent.Nodes
            nodeFind = FindNodeByTag(node, Tag)
            If Not nodeFind Is Nothing Then
                FindNodeByTag = nodeFind
                Exit For
            End If
        Next
    End Function

    Private m_Search As New Search
    Public Sub SearchNode(ByVal Text As String)
        If Text = "" Then
            MsgInf("Введите текст для поиска!", "Поиск параметра доступа.")
            m_Search.SearchText = Text
            Exit Sub
        End If
        If Text <> m_Search.SearchText Then
            m_Search.SearchText = Text
            m_Search.SearchNodes = SearchNodes(Text)
        End If
        Dim Node As TreeNode = m_Search.GetNextNode
        If Not Node Is Nothing Then
            Dim ParentNode As TreeNode = Node
            While Not ParentNode.Parent Is Nothing
                ParentNode.Parent.Expand()
                ParentNode = ParentNode.Parent
            End While
            Me.SelectedNode = Node
            Me.Focus()
        End If
    End Sub
    Private Function SearchNodes(ByVal Text As String) As TreeNode()
        Dim mas(-1) As TreeNode
        Dim Node As TreeNode
        For Each Node In Nodes
            Me.SearchNodes(Node, Text, mas)
        Next
        Return mas
    End Function
    Private Sub SearchNodes(ByVal NodeParent As TreeNode, ByVal Text As String, ByRef mas() As TreeNode)
        If NodeParent.Text.ToUpper.IndexOf(Text.ToUpper) > -1 Then
            If mas Is Nothing Then
                ReDim Preserve mas(0)
            Else
                ReDim Preserve mas(UBound(mas) + 1)
            End If
            mas(UBound(mas)) = NodeParent
        End If
        Dim ChildNode As TreeNode
        For Each ChildNode In NodeParent.Nodes
            Me.SearchNodes(ChildNode, Text, mas)
        Next
    End Sub

    ''' <summary>
    ''' Попробуем уложить в одном месте установку отмеченных пунктов, 
    ''' чтобы в БД при записи обращаться только один раз!
    ''' </summary>

    Public Function SelectNotCheckedNodes() As String()
        Dim mas(-1) As String
        Dim Node As TreeNode
        For Each Node In Nodes
            Me.SelectNotCheckedNodes(Node, mas)
        Next
        Return mas
    End Function


    Private Sub SelectNotCheckedNodes(ByVal NodeParent As TreeNode, ByRef mas() As String)
        'Ищем не отмеченные
        If Not (NodeParent.Checked) Then
            If mas Is Nothing Then
                ReDim Preserve mas(0)
            Else
                ReDim Preserve mas(UBound(mas) + 1)
            End If
            mas(UBound(mas)) = NodeParent.Tag.Id.ToString
            Exit Sub
        End If
        Dim ChildNode As TreeNode
        For Each ChildNode In NodeParent.Nodes
            Me.SelectNotCheckedNodes(ChildNode, mas)
        Next
    End Sub
    Public Sub CheckAllNodes(ByVal check As Boolean, Optional ByVal treeNode As TreeNode = Nothing, Optional ByVal _checkParents As Boolean = True)
        checkParents = _checkParents
        If Not treeNode Is Nothing Then
            Me.CheckAllChildNodes(check, treeNode)
        Else
            Dim node As TreeNode
            For Each node In Nodes
                Me.CheckAllChildNodes(check, node)
            Next
        End If
        checkParents = True

    End Sub
    Private Sub CheckAllChildNodes(ByVal check As Boolean, ByVal treeNode As TreeNode)
        treeNode.Checked = check
        Dim node As TreeNode
        For Each node In treeNode.Nodes
            Me.CheckAllChildNodes(check, node)
        Next
    End Sub
    Private recur As Boolean = True
    Private checkParents As Boolean = True
    Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
        If recur Then
            recur = False
            CheckNode(e.Node, checkParents)
            recur = True
        End If
        MyBase.OnAfterCheck(e)
    End Sub
    Public Sub CheckNode(ByVal treeNode As TreeNode, ByVal checkParents As Boolean)
        ' Check or uncheck all children to reflect the parent's status.
        If treeNode.Nodes.Count Then
            CheckAllChildNodes(treeNode.Checked, treeNode)
        End If

        Dim parent As TreeNode
        ' If the node is now considered Checked, check all of its
        ' parents.
        If treeNode.Checked Then
            parent = treeNode.Parent
            While Not parent Is Nothing
                parent.Checked = True
                parent = parent.Parent
            End While
        End If
        If checkParents Then
            ' & uncheck all its empty ancestors.
            parent = treeNode.Parent
            While Not parent Is Nothing AndAlso Me.isSubNodesDisabled(parent)
                parent.Checked = False
                parent = parent.Parent
            End While
        End If
    End Sub
    Private Function isSubNodesDisabled(ByVal treeNode As TreeNode) As Boolean
        If treeNode.Nodes.Count = 0 Then Return False
        Dim node As TreeNode
        For Each node In treeNode.Nodes
            If node.Checked Then Return False
        Next
        Return True
    End Function
    Public Class Search
        Private m_Nodes() As TreeNode = Nothing
        Private m_Text As String = ""
        Private m_Index As Integer = -1
        Public Property SearchNodes() As TreeNode()
            Get
                Return m_Nodes
            End Get
            Set(ByVal Value() As TreeNode)
                m_Nodes = Value
                m_Index = -1
            End Set
        End Property
        Public Property SearchText() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                m_Text = Value
            End Set
        End Property
        Public Function GetNextNode() As TreeNode
            If m_Nodes.Length = 0 Then
                MsgInf("Параметр не найден!", "Поиск параметра доступа.")
                Return Nothing
            End If
            m_Index += 1
            If m_Index < m_Nodes.Length Then
                Return m_Nodes(m_Index)
            End If
            MsgInf("Поиск достиг отправной точки!", "Поиск параметра доступа.")
            m_Index = 0
            Return m_Nodes(m_Index)
        End Function
    End Class

End Class
