' Stand-in for the Janus ButtonBar: a side bar of groups holding image-and-text items that raise ItemClick.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.Janus.Windows.ButtonBar

    Public Enum SelectionArea
        [Default]
        Item
        MultipleSelectionWithCtrl
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Private ReadOnly m_item As ButtonBarItem

        Public Sub New(ByVal item As ButtonBarItem)
            m_item = item
        End Sub

        Public ReadOnly Property Item() As ButtonBarItem
            Get
                Return m_item
            End Get
        End Property
    End Class

    Public Class ButtonBarItem
        Friend m_group As ButtonBarGroup
        Friend m_bounds As Rectangle
        Private m_text As String = ""
        Private m_image As Image

        Public Property Key() As String = ""
        Public Property Tag() As Object
        ''' <summary>
        ''' Stored but never drawn: this stub has no image list and paints only the Image property,
        ''' unlike the Janus ButtonBar, which draws items from their image indexes.
        ''' </summary>
        Public Property SmallImageIndex() As Integer = -1

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                Changed()
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                m_image = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Group() As ButtonBarGroup
            Get
                Return m_group
            End Get
        End Property

        Public ReadOnly Property Bounds() As Rectangle
            Get
                Return m_bounds
            End Get
        End Property

        Private Sub Changed()
            If m_group IsNot Nothing AndAlso m_group.m_bar IsNot Nothing Then m_group.m_bar.Invalidate()
        End Sub
    End Class

    Public Class ButtonBarItemCollection
        Inherits Collection(Of ButtonBarItem)
        Private ReadOnly m_group As ButtonBarGroup

        Friend Sub New(ByVal group As ButtonBarGroup)
            m_group = group
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As ButtonBarItem
            Get
                For Each it As ButtonBarItem In Me
                    If String.Equals(it.Key, key, StringComparison.OrdinalIgnoreCase) Then Return it
                Next
                Return Nothing
            End Get
        End Property

        Private Sub Changed()
            If m_group.m_bar IsNot Nothing Then m_group.m_bar.Invalidate()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ButtonBarItem)
            item.m_group = m_group
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As ButtonBarItem)
            item.m_group = m_group
            MyBase.SetItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).m_group = Nothing
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
    End Class

    Public Class ButtonBarGroup
        Friend m_bar As ButtonBar
        Friend m_header As Rectangle
        Private ReadOnly m_items As ButtonBarItemCollection
        Private m_text As String = ""

        Public Sub New()
            m_items = New ButtonBarItemCollection(Me)
        End Sub

        Public Property Key() As String = ""

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                If m_bar IsNot Nothing Then m_bar.Invalidate()
            End Set
        End Property

        Public ReadOnly Property Items() As ButtonBarItemCollection
            Get
                Return m_items
            End Get
        End Property
    End Class

    Public Class ButtonBarGroupCollection
        Inherits Collection(Of ButtonBarGroup)
        Private ReadOnly m_bar As ButtonBar

        Friend Sub New(ByVal bar As ButtonBar)
            m_bar = bar
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As ButtonBarGroup
            Get
                For Each g As ButtonBarGroup In Me
                    If String.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase) Then Return g
                Next
                Return Nothing
            End Get
        End Property

        Public Sub AddRange(ByVal groups() As ButtonBarGroup)
            For Each g As ButtonBarGroup In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ButtonBarGroup)
            item.m_bar = m_bar
            MyBase.InsertItem(index, item)
            m_bar.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).m_bar = Nothing
            MyBase.RemoveItem(index)
            m_bar.Invalidate()
        End Sub
    End Class

    Public Class ButtonBar
        Inherits Control
        Implements ISupportInitialize

        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)

        Private Const HeaderHeight As Integer = 22
        Private Const IconSize As Integer = 32
        Private ReadOnly m_groups As ButtonBarGroupCollection
        Private m_selected As ButtonBarGroup
        Private m_hover As ButtonBarItem

        Public Sub New()
            m_groups = New ButtonBarGroupCollection(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.ControlDark
            ForeColor = Color.White
        End Sub

        ''' <summary>
        ''' KeepSelection and SelectionArea are stored but never read, and this stub keeps no
        ''' selected item, so nothing stays highlighted after a click; in the Janus ButtonBar,
        ''' KeepSelection keeps the clicked item shown as selected.
        ''' </summary>
        Public Property KeepSelection() As Boolean
        Public Property SelectionArea() As SelectionArea
        Public Property ShadowOnHover() As Boolean

        Public ReadOnly Property Groups() As ButtonBarGroupCollection
            Get
                Return m_groups
            End Get
        End Property

        Public Property SelectedGroup() As ButtonBarGroup
            Get
                If m_selected IsNot Nothing AndAlso m_groups.Contains(m_selected) Then Return m_selected
                If m_groups.Count > 0 Then Return m_groups(0)
                Return Nothing
            End Get
            Set(ByVal value As ButtonBarGroup)
                m_selected = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Private Sub Arrange()
            Dim sel As ButtonBarGroup = SelectedGroup
            Dim top As Integer = 0
            Dim i As Integer
            For i = 0 To m_groups.Count - 1
                m_groups(i).m_header = New Rectangle(0, top, Width, HeaderHeight)
                top += HeaderHeight
                If m_groups(i) Is sel Then Exit For
            Next
            Dim bottom As Integer = Height
            For j As Integer = m_groups.Count - 1 To i + 1 Step -1
                bottom -= HeaderHeight
                m_groups(j).m_header = New Rectangle(0, bottom, Width, HeaderHeight)
            Next
            If sel Is Nothing Then Return
            top += 4
            Using g As Graphics = CreateGraphics()
                For Each it As ButtonBarItem In sel.Items
                    Dim th As Integer = CInt(Math.Ceiling(g.MeasureString(it.Text, Font, Math.Max(10, Width - 8)).Height))
                    it.m_bounds = New Rectangle(2, top, Width - 4, IconSize + th + 10)
                    top += it.m_bounds.Height + 2
                Next
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Arrange()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Near}
            For Each grp As ButtonBarGroup In m_groups
                ControlPaint.DrawButton(g, grp.m_header, ButtonState.Normal)
                TextRenderer.DrawText(g, grp.Text, Font, grp.m_header, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
            Dim sel As ButtonBarGroup = SelectedGroup
            If sel Is Nothing Then Return
            Using fore As New SolidBrush(ForeColor)
                For Each it As ButtonBarItem In sel.Items
                    Dim b As Rectangle = it.m_bounds
                    Dim icon As New Rectangle(b.Left + (b.Width - IconSize) \ 2, b.Top + 4, IconSize, IconSize)
                    If it Is m_hover Then ControlPaint.DrawBorder3D(g, Rectangle.Inflate(icon, 3, 3), If(ShadowOnHover, Border3DStyle.Raised, Border3DStyle.Flat))
                    If it.Image IsNot Nothing Then g.DrawImage(it.Image, icon)
                    g.DrawString(it.Text, Font, fore, New RectangleF(b.Left + 2, icon.Bottom + 3, b.Width - 4, b.Bottom - icon.Bottom - 3), sf)
                Next
            End Using
        End Sub

        Public Function GetItemFromPoint(ByVal x As Integer, ByVal y As Integer) As ButtonBarItem
            Dim sel As ButtonBarGroup = SelectedGroup
            If sel Is Nothing Then Return Nothing
            Arrange()
            For Each it As ButtonBarItem In sel.Items
                If it.m_bounds.Contains(x, y) Then Return it
            Next
            Return Nothing
        End Function

        Protected Overridable Sub OnItemClick(ByVal e As ItemEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim it As ButtonBarItem = GetItemFromPoint(e.X, e.Y)
            If it IsNot m_hover Then
                m_hover = it
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            m_hover = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Return
            For Each grp As ButtonBarGroup In m_groups
                If grp.m_header.Contains(e.Location) Then
                    SelectedGroup = grp
                    Return
                End If
            Next
            Dim it As ButtonBarItem = GetItemFromPoint(e.X, e.Y)
            If it IsNot Nothing Then OnItemClick(New ItemEventArgs(it))
        End Sub
    End Class

End Namespace
