' Stand-in for the outside tree-diagram control (jaltavan.wbs), which can't be had. Written from
' the program's calls in 013_jaltavanwbs2: a tree of boxes that lays itself out, picks a shape on
' click, and saves and opens the graph as XML (root NetronLightGraph, one Node per shape).
Imports System.Drawing.Drawing2D
Imports System.Xml

Namespace jaltavan.wbs

    ''' <summary>
    ''' Draws a tree of shapes, vertical (root on top) or horizontal (root on the left). Shapes(0)
    ''' is always the root, and AddChild puts the new shape last in Shapes.
    ''' </summary>
    Public Class LithiumControl
        Inherits ScrollableControl

        ''' <summary>
        ''' Raised on every click: with the shape hit, or with a Proxy for empty space.
        ''' </summary>
        Public Event OnShowProps(ByVal ent As Object)

        Public BranchHeight As Integer = 70
        Public WordSpacing As Integer = 20
        Public LayoutEnabled As Boolean = True
        Public ConnectionType As ConnectionType = ConnectionType.Line
        Public Xtransform As New Matrix
        Private Const Gap As Integer = 10
        Private m_Shapes As New List(Of ShapeBase)
        Private m_Direction As TreeDirection = TreeDirection.Vertical
        Private m_Layout As New Dictionary(Of ShapeBase, Point)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
            NewDiagram()
        End Sub

        Public ReadOnly Property Shapes() As List(Of ShapeBase)
            Get
                Return m_Shapes
            End Get
        End Property

        Public ReadOnly Property Root() As ShapeBase
            Get
                Return m_Shapes(0)
            End Get
        End Property

        Public Property LayoutDirection() As TreeDirection
            Get
                Return m_Direction
            End Get
            Set(ByVal value As TreeDirection)
                m_Direction = value
                CenterRoot()
            End Set
        End Property

        Public Sub NewDiagram()
            m_Shapes.Clear()
            m_Shapes.Add(New ShapeBase(Nothing, New Size(120, 40)))
            Root.Text = "Root"
            CenterRoot()
        End Sub

        ''' <summary>
        ''' Adds a child to the first selected shape, or to the root when none is selected. The
        ''' selection stays where it was, so repeated calls add siblings.
        ''' </summary>
        Public Sub AddChild()
            Dim parent As ShapeBase = Root
            For Each s As ShapeBase In m_Shapes
                If s.IsSelected Then parent = s : Exit For
            Next
            Dim child As New ShapeBase(parent, Root.Bounds.Size)
            child.Text = "New child"
            m_Shapes.Add(child)
            DoLayout()
        End Sub

        ''' <summary>
        ''' Removes every selected shape but the root, each with its whole branch.
        ''' </summary>
        Public Sub Delete()
            For Each s As ShapeBase In m_Shapes.ToArray()
                If s.IsSelected And Not s.IsRoot And m_Shapes.Contains(s) Then
                    RemoveBranch(s)
                    s.Detach()
                End If
            Next
            DoLayout()
        End Sub

        Private Sub RemoveBranch(ByVal s As ShapeBase)
            m_Shapes.Remove(s)
            For Each c As ShapeBase In s.ChildNodes
                RemoveBranch(c)
            Next
        End Sub

        ''' <summary>
        ''' Puts the root in the middle of the visible width (vertical) or height (horizontal).
        ''' </summary>
        Public Sub CenterRoot()
            If m_Direction = TreeDirection.Vertical Then
                Root.Location = New Point((ClientSize.Width - Root.Width) \ 2, Gap)
            Else
                Root.Location = New Point(Gap, (ClientSize.Height - Root.Height) \ 2)
            End If
            DoLayout()
        End Sub

        ''' <summary>
        ''' Shifts the whole diagram by the given offset.
        ''' </summary>
        Public Sub MoveDiagram(ByVal offset As Point)
            Root.Location = New Point(Root.Location.X + offset.X, Root.Location.Y + offset.Y)
            DoLayout()
        End Sub

        ''' <summary>
        ''' Makes the shape tall enough for its text in the current font at its width.
        ''' </summary>
        Public Sub Fit(ByVal shape As ShapeBase)
            Dim need As Size = TextRenderer.MeasureText(shape.Text, Font, New Size(shape.Width - 4, 0), TextFormatFlags.WordBreak)
            If need.Height + 6 > shape.Height Then shape.Resize(shape.Width, need.Height + 6)
            DoLayout()
        End Sub

        ''' <summary>
        ''' Places every shape from the root's position: a leaf takes one slot across the tree, and
        ''' a parent sits centred over its children. A tree reaching past the top or left edge is
        ''' moved back inside.
        ''' </summary>
        Private Sub DoLayout()
            If LayoutEnabled Then
                Dim slot As Integer = 0
                Place(Root, slot)
                Dim dx As Integer = Root.Location.X - m_Layout(Root).X
                Dim dy As Integer = Root.Location.Y - m_Layout(Root).Y
                Dim minX As Integer = Integer.MaxValue, minY As Integer = Integer.MaxValue
                For Each s As ShapeBase In m_Shapes
                    minX = Math.Min(minX, m_Layout(s).X + dx)
                    minY = Math.Min(minY, m_Layout(s).Y + dy)
                Next
                dx += Math.Max(0, Gap - minX)
                dy += Math.Max(0, Gap - minY)
                For Each s As ShapeBase In m_Shapes
                    s.Location = New Point(m_Layout(s).X + dx, m_Layout(s).Y + dy)
                Next
                m_Layout.Clear()
            End If
            Dim extent As New Size(0, 0)
            For Each s As ShapeBase In m_Shapes
                extent.Width = Math.Max(extent.Width, s.Bounds.Right + Gap)
                extent.Height = Math.Max(extent.Height, s.Bounds.Bottom + Gap)
            Next
            AutoScrollMinSize = extent
            Invalidate()
        End Sub

        ''' <summary>
        ''' Lays out a branch; slot is the next free position across the tree, in pixels.
        ''' </summary>
        Private Sub Place(ByVal s As ShapeBase, ByRef slot As Integer)
            Dim vertical As Boolean = (m_Direction = TreeDirection.Vertical)
            Dim across As Integer
            If s.ChildNodes.Count = 0 Then
                across = slot
                slot += IIf(vertical, s.Width, s.Height) + WordSpacing
            Else
                For Each c As ShapeBase In s.ChildNodes
                    Place(c, slot)
                Next
                Dim first As Point = m_Layout(s.ChildNodes(0))
                Dim last As ShapeBase = s.ChildNodes(s.ChildNodes.Count - 1)
                If vertical Then
                    across = (first.X + m_Layout(last).X + last.Width - s.Width) \ 2
                Else
                    across = (first.Y + m_Layout(last).Y + last.Height - s.Height) \ 2
                End If
            End If
            Dim down As Integer = 0
            Dim p As ShapeBase = s.ParentNode
            While p IsNot Nothing
                down += IIf(vertical, p.Height, p.Width) + BranchHeight
                p = p.ParentNode
            End While
            If vertical Then
                m_Layout(s) = New Point(across, down)
            Else
                m_Layout(s) = New Point(down, across)
            End If
        End Sub

        ''' <summary>The whole diagram, as printing captures it.</summary>
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return AutoScrollMinSize
        End Function

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If m_Shapes.Count = 1 Then CenterRoot()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            g.MultiplyTransform(Xtransform)
            Dim vertical As Boolean = (m_Direction = TreeDirection.Vertical)
            For Each s As ShapeBase In m_Shapes
                If s.ParentNode IsNot Nothing Then
                    Dim a As Rectangle = s.ParentNode.Bounds, b As Rectangle = s.Bounds
                    If vertical Then
                        g.DrawLine(Pens.Black, a.X + a.Width \ 2, a.Bottom, b.X + b.Width \ 2, b.Top)
                    Else
                        g.DrawLine(Pens.Black, a.Right, a.Y + a.Height \ 2, b.Left, b.Y + b.Height \ 2)
                    End If
                End If
            Next
            Dim format As New StringFormat
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            For Each s As ShapeBase In m_Shapes
                g.FillRectangle(IIf(s.IsSelected, Brushes.LightSteelBlue, Brushes.WhiteSmoke), s.Bounds)
                g.DrawRectangle(IIf(s.IsSelected, Pens.Blue, Pens.Black), s.Bounds)
                g.DrawString(s.Text, Font, Brushes.Black, RectangleF.op_Implicit(s.Bounds), format)
            Next
            format.Dispose()
            g.ResetTransform()
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>
        ''' Any button picks the shape under the pointer (or none) and reports it.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim pts() As Point = {New Point(e.X - AutoScrollPosition.X, e.Y - AutoScrollPosition.Y)}
            Dim inverse As Matrix = Xtransform.Clone()
            inverse.Invert()
            inverse.TransformPoints(pts)
            Dim hit As ShapeBase = Nothing
            For Each s As ShapeBase In m_Shapes
                s.IsSelected = False
                If s.Bounds.Contains(pts(0)) Then hit = s
            Next
            Invalidate()
            If hit Is Nothing Then
                RaiseEvent OnShowProps(New Proxy)
            Else
                hit.IsSelected = True
                RaiseEvent OnShowProps(hit)
            End If
        End Sub

        ''' <summary>
        ''' Writes one Node per shape in Shapes order, root first. Each Node holds Data elements
        ''' keyed Expanded, Note, Text and Parent (the parent's position in the file, -1 for the
        ''' root), in that order.
        ''' </summary>
        Public Sub SaveGraphAs(ByVal fileName As String)
            Dim settings As New XmlWriterSettings
            settings.Indent = True
            Using w As XmlWriter = XmlWriter.Create(fileName, settings)
                w.WriteStartElement("NetronLightGraph")
                For Each s As ShapeBase In m_Shapes
                    w.WriteStartElement("Node")
                    WriteData(w, "Expanded", s.Expanded.ToString())
                    WriteData(w, "Note", s.Note)
                    WriteData(w, "Text", s.Text)
                    WriteData(w, "Parent", m_Shapes.IndexOf(s.ParentNode).ToString())
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub

        Private Sub WriteData(ByVal w As XmlWriter, ByVal key As String, ByVal value As String)
            w.WriteStartElement("Data")
            w.WriteAttributeString("key", key)
            w.WriteString(value)
            w.WriteFullEndElement()
        End Sub

        ''' <summary>
        ''' Replaces the diagram with the graph in the file written by SaveGraphAs. New shapes take
        ''' the current root's size.
        ''' </summary>
        Public Sub OpenGraph(ByVal fileName As String)
            Dim doc As New XmlDocument
            doc.PreserveWhitespace = True
            doc.Load(fileName)
            Dim nodes As XmlNodeList = doc.SelectNodes("/NetronLightGraph/Node")
            If nodes.Count = 0 Then Exit Sub
            Dim size As Size = Root.Bounds.Size
            Dim loaded As New List(Of ShapeBase)
            For Each node As XmlNode In nodes
                Dim parentData As XmlNode = node.SelectSingleNode("Data[@key='Parent']")
                Dim parent As ShapeBase = Nothing
                If parentData IsNot Nothing AndAlso CInt(parentData.InnerText) >= 0 AndAlso loaded.Count > 0 Then
                    parent = loaded(CInt(parentData.InnerText))
                End If
                Dim s As New ShapeBase(parent, size)
                s.Text = DataValue(node, "Text")
                s.Note = DataValue(node, "Note")
                loaded.Add(s)
            Next
            m_Shapes = loaded
            CenterRoot()
        End Sub

        Private Function DataValue(ByVal node As XmlNode, ByVal key As String) As String
            Dim data As XmlNode = node.SelectSingleNode("Data[@key='" & key & "']")
            If data Is Nothing Then Return ""
            Return data.InnerText
        End Function
    End Class

End Namespace
