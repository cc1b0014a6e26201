' Stand-in for the outside tree-diagram control (jaltavan.wbs), which can't be had. Written from
' the program's calls in 013_jaltavanwbs2: the shapes of the tree and what a click hands on.
Namespace jaltavan.wbs

    Public Enum TreeDirection
        Vertical
        Horizontal
    End Enum

    ''' <summary>
    ''' How a parent is joined to its children. Line draws one straight line per child.
    ''' </summary>
    Public Enum ConnectionType
        Line
    End Enum

    ''' <summary>
    ''' Anything that can be picked on the diagram.
    ''' </summary>
    Public MustInherit Class Entity
        Public IsSelected As Boolean
    End Class

    ''' <summary>
    ''' Handed to OnShowProps when a click hits empty space instead of a shape.
    ''' </summary>
    Public Class Proxy
    End Class

    ''' <summary>
    ''' One box of the tree. Text is drawn in the box; Note is free data kept with it and saved in
    ''' the graph file. The root has no ParentNode and is at Level 0.
    ''' </summary>
    Public Class ShapeBase
        Inherits Entity
        Public Text As String = ""
        Public Note As String = ""
        Private m_Parent As ShapeBase
        Private m_Children As New List(Of ShapeBase)
        Private m_Bounds As Rectangle

        Public Sub New(ByVal parent As ShapeBase, ByVal size As Size)
            m_Parent = parent
            m_Bounds.Size = size
            If parent IsNot Nothing Then parent.m_Children.Add(Me)
        End Sub

        Public ReadOnly Property ParentNode() As ShapeBase
            Get
                Return m_Parent
            End Get
        End Property

        Public ReadOnly Property ChildNodes() As List(Of ShapeBase)
            Get
                Return m_Children
            End Get
        End Property

        Public ReadOnly Property IsRoot() As Boolean
            Get
                Return m_Parent Is Nothing
            End Get
        End Property

        Public ReadOnly Property Level() As Integer
            Get
                If m_Parent Is Nothing Then Return 0
                Return m_Parent.Level + 1
            End Get
        End Property

        ''' <summary>
        ''' The tree shows every branch, so a shape is expanded exactly when it has children.
        ''' </summary>
        Public ReadOnly Property Expanded() As Boolean
            Get
                Return m_Children.Count > 0
            End Get
        End Property

        Public Property Location() As Point
            Get
                Return m_Bounds.Location
            End Get
            Set(ByVal value As Point)
                m_Bounds.Location = value
            End Set
        End Property

        Public ReadOnly Property Width() As Integer
            Get
                Return m_Bounds.Width
            End Get
        End Property

        Public ReadOnly Property Height() As Integer
            Get
                Return m_Bounds.Height
            End Get
        End Property

        Public ReadOnly Property Bounds() As Rectangle
            Get
                Return m_Bounds
            End Get
        End Property

        Public Sub Resize(ByVal width As Integer, ByVal height As Integer)
            m_Bounds.Size = New Size(width, height)
        End Sub

        ''' <summary>
        ''' Takes the shape and its whole branch out of the tree.
        ''' </summary>
        Friend Sub Detach()
            If m_Parent IsNot Nothing Then m_Parent.m_Children.Remove(Me)
            m_Parent = Nothing
        End Sub
    End Class

End Namespace
