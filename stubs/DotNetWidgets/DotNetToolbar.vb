' Stand-in for DotNetWidgets: toolbar with image buttons and menu provider.
Imports System.Collections.ObjectModel

Namespace Global.DotNetWidgets

    Public Class DotNetToolbarButtonItem
        Friend Owner As DotNetToolbar
        Private mText As String = ""
        Private mToolTip As String = ""
        Private mImageIndex As Integer = -1
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True
        Private mBeginGroup As Boolean
        Public MenuInvoke As MenuItem

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Public Property Text() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value : Changed()
            End Set
        End Property

        Public Property ToolTipText() As String
            Get
                Return mToolTip
            End Get
            Set(ByVal value As String)
                mToolTip = value
            End Set
        End Property

        Public Property ImageIndex() As Integer
            Get
                Return mImageIndex
            End Get
            Set(ByVal value As Integer)
                mImageIndex = value : Changed()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value : Changed()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value : Changed()
            End Set
        End Property

        Public Property BeginGroup() As Boolean
            Get
                Return mBeginGroup
            End Get
            Set(ByVal value As Boolean)
                mBeginGroup = value : Changed()
            End Set
        End Property
    End Class

    Public Class DotNetToolbarButtonItemCollection
        Inherits Collection(Of DotNetToolbarButtonItem)
        Private mOwner As DotNetToolbar

        Friend Sub New(ByVal owner As DotNetToolbar)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DotNetToolbarButtonItem)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mOwner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            mOwner.Invalidate()
        End Sub
    End Class

    Public Class DotNetToolbarItemClickEventArgs
        Inherits EventArgs
        Private mButton As DotNetToolbarButtonItem

        Public Sub New(ByVal button As DotNetToolbarButtonItem)
            mButton = button
        End Sub

        Public ReadOnly Property Button() As DotNetToolbarButtonItem
            Get
                Return mButton
            End Get
        End Property
    End Class

    Public Class DotNetToolbar
        Inherits Control

        Public Event ButtonClick(ByVal sender As Object, ByVal e As DotNetToolbarItemClickEventArgs)
        Private mButtons As DotNetToolbarButtonItemCollection
        Private mImageList As ImageList
        Private mHot As DotNetToolbarButtonItem
        Private mPressed As DotNetToolbarButtonItem
        Private mTip As New ToolTip
        Public MenuProvider As DotNetMenuProvider

        Public Sub New()
            mButtons = New DotNetToolbarButtonItemCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Dock = DockStyle.Top
            Height = 26
        End Sub

        Public ReadOnly Property Buttons() As DotNetToolbarButtonItemCollection
            Get
                Return mButtons
            End Get
        End Property

        Public Property ImageList() As ImageList
            Get
                Return mImageList
            End Get
            Set(ByVal value As ImageList)
                mImageList = value : Invalidate()
            End Set
        End Property

        Private Function HasImage(ByVal b As DotNetToolbarButtonItem) As Boolean
            Return mImageList IsNot Nothing AndAlso b.ImageIndex >= 0 AndAlso b.ImageIndex < mImageList.Images.Count
        End Function

        Private Function ButtonBounds() As Rectangle()
            Dim r(mButtons.Count - 1) As Rectangle
            Dim x As Integer = 2
            Using g As Graphics = CreateGraphics()
                For i As Integer = 0 To mButtons.Count - 1
                    Dim b As DotNetToolbarButtonItem = mButtons(i)
                    If Not b.Visible Then Continue For
                    If b.BeginGroup AndAlso x > 2 Then x += 6
                    Dim w As Integer = 6
                    If HasImage(b) Then w += mImageList.ImageSize.Width
                    If b.Text <> "" Then w += CInt(Math.Ceiling(g.MeasureString(b.Text, Font).Width)) + If(HasImage(b), 2, 0)
                    r(i) = New Rectangle(x, 1, Math.Max(w, 22), Height - 3)
                    x += r(i).Width + 1
                Next
            End Using
            Return r
        End Function

        Private Function ButtonAt(ByVal p As Point) As DotNetToolbarButtonItem
            Dim r() As Rectangle = ButtonBounds()
            For i As Integer = 0 To r.Length - 1
                If mButtons(i).Visible AndAlso r(i).Contains(p) Then Return mButtons(i)
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim r() As Rectangle = ButtonBounds()
            ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Etched, Border3DSide.Bottom)
            For i As Integer = 0 To r.Length - 1
                Dim b As DotNetToolbarButtonItem = mButtons(i)
                If Not b.Visible Then Continue For
                Dim rc As Rectangle = r(i)
                If b.BeginGroup AndAlso rc.X > 2 Then
                    g.DrawLine(SystemPens.ControlDark, rc.X - 4, 3, rc.X - 4, Height - 5)
                End If
                If b.Enabled AndAlso b Is mHot Then
                    Using br As New SolidBrush(If(b Is mPressed, SystemColors.ControlDark, SystemColors.ControlLight))
                        g.FillRectangle(br, rc)
                    End Using
                    g.DrawRectangle(SystemPens.Highlight, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                End If
                Dim x As Integer = rc.X + 3
                If HasImage(b) Then
                    Dim img As Image = mImageList.Images(b.ImageIndex)
                    Dim y As Integer = rc.Y + (rc.Height - img.Height) \ 2
                    If b.Enabled Then
                        g.DrawImage(img, x, y, img.Width, img.Height)
                    Else
                        ControlPaint.DrawImageDisabled(g, img, x, y, BackColor)
                    End If
                    x += img.Width + 2
                End If
                If b.Text <> "" Then
                    TextRenderer.DrawText(g, b.Text, Font, New Rectangle(x, rc.Y, rc.Right - x, rc.Height), _
                        If(b.Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim b As DotNetToolbarButtonItem = ButtonAt(e.Location)
            If b IsNot mHot Then
                mHot = b
                mTip.SetToolTip(Me, If(b Is Nothing, "", If(b.ToolTipText <> "", b.ToolTipText, b.Text)))
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            mHot = Nothing : mPressed = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then mPressed = ButtonAt(e.Location) : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim b As DotNetToolbarButtonItem = ButtonAt(e.Location)
            Dim pressed As DotNetToolbarButtonItem = mPressed
            mPressed = Nothing
            Invalidate()
            If e.Button = MouseButtons.Left AndAlso b IsNot Nothing AndAlso b Is pressed Then PerformButtonClick(b)
        End Sub

        Public Sub PerformButtonClick(ByVal b As DotNetToolbarButtonItem)
            If Not (Enabled AndAlso b.Enabled AndAlso b.Visible) Then Exit Sub
            If b.MenuInvoke IsNot Nothing AndAlso b.MenuInvoke.Enabled Then b.MenuInvoke.PerformClick()
            RaiseEvent ButtonClick(Me, New DotNetToolbarItemClickEventArgs(b))
        End Sub
    End Class

    Public Class DotNetMenuProvider
        Inherits System.ComponentModel.Component
        Private mSpecial As New Hashtable
        Public OwnerForm As Form

        Public Sub SetDrawSpecial(ByVal item As MenuItem, ByVal value As Boolean)
            ' Only records the flag in mSpecial, which nothing in this stub reads, so it changes
            ' nothing on screen; the real menu provider uses this setting when it draws the menu
            ' item.
            mSpecial(item) = value
        End Sub
    End Class

End Namespace
