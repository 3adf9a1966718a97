' Two tree list operations collect matching nodes while the tree list walks its nodes and calls
' Execute on each. One matches when a node's Tag contains a substring, and the other when a
' column's cell text equals or starts with it. Matches build up in an ArrayList, read through
' listaNodi after the walk, and each new instance starts with an empty list.
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Public Class TreeListOperationFindNodeByTag
    Inherits TreeListOperation

    Private foundNode As TreeListNode = Nothing
    Private substr As String
    Private lista As ArrayList

    ' Initializes a new instance of the TreeListOperationFindNodeByTag class.

    Public Sub New(ByVal substr As String)
        Me.substr = substr
        lista = New ArrayList
    End Sub

    Public Overrides Sub Execute(ByVal node As TreeListNode)
        ' A node whose Tag is Nothing throws here, and Contains is case-sensitive, so substring
        ' "ab" matches tag "xaby" but not "XABY".
        Dim s As String = node.Tag.ToString()
        If s.Contains(substr) Then
            lista.Add(node)
        End If

    End Sub

    ''' <summary>
    ''' foundNode is never assigned in this class, so this returns True and the children of every
    ''' node are visited.
    ''' </summary>
    Public Overrides Function NeedsVisitChildren(ByVal node As TreeListNode) As Boolean
        Return foundNode Is Nothing
    End Function

    Public ReadOnly Property Node() As TreeListNode
        Get
            Return foundNode
        End Get
    End Property

    Public ReadOnly Property listaNodi() As ArrayList
        Get
            Return lista
        End Get
    End Property
End Class

Public Class TreeListOperationFindNodeByText
    Inherits TreeListOperation

    Private foundNode As TreeListNode = Nothing
    Private column As TreeListColumn
    Private substr As String
    Private lista As ArrayList
    Private match As Boolean

    ' Initializes a new instance of the TreeListOperationFindNodeByText class.

    Public Sub New(ByVal column As TreeListColumn, ByVal substr As String, ByVal exactMatch As Boolean)
        Me.column = column
        Me.substr = substr
        lista = New ArrayList
        match = exactMatch
    End Sub
    Public Overrides Sub Execute(ByVal node As TreeListNode)
        Dim s As String = node(column).ToString()
        ' With substr "Re", cell text "Report" is added only when exact matching is off, while
        ' "Re" itself matches either way.
        If match Then
            If s = substr Then
                lista.Add(node)
            End If
        Else
            If s.StartsWith(substr) Then
                lista.Add(node)
            End If
        End If
    End Sub
    Public Overrides Function NeedsVisitChildren(ByVal node As TreeListNode) As Boolean
        Return foundNode Is Nothing
    End Function
    Public ReadOnly Property Node() As TreeListNode
        Get
            Return foundNode
        End Get
    End Property

    Public ReadOnly Property listaNodi() As ArrayList
        Get
            Return lista
        End Get
    End Property
End Class
