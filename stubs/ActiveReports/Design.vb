' Stand-in for DataDynamics ActiveReports: report designer control and report explorer.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms

Namespace Global.DataDynamics.ActiveReports.Design

    Public Enum MeasurementUnits
        Inches
        Centimeters
    End Enum

    Public Enum DesignerAction
        Bold = 10
        Italic
        Underline
        AlignLeft
        Center
        AlignRight
        Justify
        Bullets
        Outdent
        Indent
        EditScript
        ViewGrid
        ReorderGroups
        BringToFront
        SendToBack
        MakeSameHeight
        MakeSameWidth
        MakeSameSize
        AlignTops
        AlignBottoms
        AlignLefts
        AlignRights
        AlignMiddles
        AlignCenters
        SizeToGrid
        MakeHorizSpaceEqual
        IncreaseHorizSpace
        DecreaseHorizSpace
        MakeVertSpaceEqual
        IncreaseVertSpace
        DecreaseVertSpace
        CenterHoriz
        CenterVert
        RemoveHorizSpace
        RemoveVertSpace
    End Enum

    ''' <summary>The selected report controls and sections, in the order they were selected.</summary>
    Public Class Selection
        Implements IEnumerable
        Private ReadOnly _items As New ArrayList
        Private ReadOnly _owner As Designer

        Friend Sub New(ByVal owner As Designer)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return _items(index)
            End Get
        End Property

        Public Sub Clear()
            If _items.Count = 0 Then Exit Sub
            _items.Clear()
            _owner.OnSelectionChanged()
        End Sub

        ''' <summary>Selects obj; with add False the rest of the selection is dropped.</summary>
        Public Sub [Select](ByVal obj As Object, ByVal add As Boolean)
            If Not add Then _items.Clear()
            If obj IsNot Nothing AndAlso Not _items.Contains(obj) Then _items.Add(obj)
            _owner.OnSelectionChanged()
        End Sub

        Friend Sub Toggle(ByVal obj As Object)
            If _items.Contains(obj) Then _items.Remove(obj) Else _items.Add(obj)
            _owner.OnSelectionChanged()
        End Sub

        Friend Sub SetAll(ByVal objs As IEnumerable)
            _items.Clear()
            For Each o As Object In objs
                _items.Add(o)
            Next
            _owner.OnSelectionChanged()
        End Sub

        Friend Function Contains(ByVal obj As Object) As Boolean
            Return _items.Contains(obj)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToArray.GetEnumerator
        End Function
    End Class

    ''' <summary>Design surface: the report's sections as bands with their controls, at 96 pixels per inch.</summary>
    Public Class Designer
        Inherits UserControl

        Private Const Dpi As Single = 96.0F
        Private Const BandH As Integer = 18
        Private Const ActPageSetup As Integer = 2
        Private Const ActPaste As Integer = 4
        Private Const ActCopy As Integer = 5

        Private Shared _clip As New List(Of KeyValuePair(Of String, ARControl))
        Private _report As ActiveReport
        Private ReadOnly _selection As Selection
        Private ReadOnly _undo As New List(Of Byte())
        Private ReadOnly _redo As New List(Of Byte())
        Private _drawGrid As Boolean = True
        Private _down As Point
        Private _mode As Integer
        Private _moved As Boolean
        Private _before As Byte()
        Private _orig As New List(Of RectangleF)
        Private _sizeSec As Section
        Private _secH As Single

        Public Event SelectionChanged As EventHandler
        Public Event StatusChanged As EventHandler
        Friend Event ReportChanged As EventHandler

        Public Property DesignUnits As MeasurementUnits = MeasurementUnits.Inches
        Public Property GridX As Integer = 16
        Public Property GridY As Integer = 16
        Public Property SnapGrid As Boolean = True
        Public Property LockControls As Boolean
        ''' <summary>
        ''' Nothing in this stub reads ReportTabsVisible; it is only stored, while in ActiveReports
        ''' it shows or hides the designer's tabs for switching between the layout, the script and
        ''' the preview.
        ''' </summary>
        Public Property ReportTabsVisible As Boolean
        ''' <summary>
        ''' ShowDataSourceIcon is only stored and never drawn in this stub, whereas ActiveReports
        ''' uses it to show or hide the data source icon on the design surface.
        ''' </summary>
        Public Property ShowDataSourceIcon As Boolean
        ''' <summary>Name of the control kind the next click adds ("TextBox", "Label"...); Nothing selects.</summary>
        Public Property ToolBoxItem As Object

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            AutoScroll = True
            AllowDrop = True
            BackColor = SystemColors.AppWorkspace
            _selection = New Selection(Me)
            ContextMenu = New ContextMenu
            ContextMenu.MenuItems.Add("Ausschneiden", Sub() Cut())
            ContextMenu.MenuItems.Add("Kopieren", Sub() ExecuteAction(CType(ActCopy, DesignerAction)))
            ContextMenu.MenuItems.Add("Einfügen", Sub() ExecuteAction(CType(ActPaste, DesignerAction)))
            ContextMenu.MenuItems.Add("Löschen", Sub() DeleteSelection())
            SetReport(New ActiveReport)
        End Sub

        Public ReadOnly Property Report As ActiveReport
            Get
                Return _report
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return _selection
            End Get
        End Property

        Public Property IsDirty As Boolean
            Get
                Return _report.IsDirty
            End Get
            Set(ByVal value As Boolean)
                _report.IsDirty = value
            End Set
        End Property

        Public Property DrawGrid As Boolean
            Get
                Return _drawGrid
            End Get
            Set(ByVal value As Boolean)
                _drawGrid = value
                Invalidate()
            End Set
        End Property

        Public Sub LoadReport(ByVal stream As Stream)
            Dim r As New ActiveReport
            r.LoadLayout(stream)
            _undo.Clear()
            _redo.Clear()
            SetReport(r)
        End Sub

        Public Sub SaveReport(ByVal fileName As String)
            _report.SaveLayout(fileName)
        End Sub

        Private Sub SetReport(ByVal r As ActiveReport)
            _report = r
            _selection.SetAll(New Object() {})
            Changed(False)
        End Sub

        Friend Sub OnSelectionChanged()
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Changed(Optional ByVal dirty As Boolean = True)
            If dirty Then _report.IsDirty = True
            Dim h As Integer = 0
            For Each s As Section In _report.Sections
                h += BandH + Px(s.Height)
            Next
            AutoScrollMinSize = New Size(Px(ReportWidth) + 40, h + 40)
            Invalidate()
            RaiseEvent ReportChanged(Me, EventArgs.Empty)
            RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Sub

#Region "Geometry"
        Private Shared Function Px(ByVal inches As Single) As Integer
            Return CInt(Math.Round(inches * Dpi))
        End Function

        Private ReadOnly Property ReportWidth As Single
            Get
                Return If(_report.PrintWidth > 0, _report.PrintWidth, 6.5F)
            End Get
        End Property

        Private Function Grid(ByVal horizontal As Boolean) As Single
            Dim n As Integer = If(horizontal, GridX, GridY)
            Dim unit As Single = If(DesignUnits = MeasurementUnits.Centimeters, 1 / 2.54F, 1.0F)
            Return unit / Math.Max(n, 1)
        End Function

        Private Function Snap(ByVal v As Single, ByVal horizontal As Boolean) As Single
            If Not SnapGrid Then Return v
            Dim g As Single = Grid(horizontal)
            Return CSng(Math.Round(v / g) * g)
        End Function

        Private Function SectionTop(ByVal sec As Section) As Integer
            Dim y As Integer = 0
            For Each s As Section In _report.Sections
                If s Is sec Then Return y + BandH
                y += BandH + Px(s.Height)
            Next
            Return y
        End Function

        ''' <summary>Section under a surface point and the point in inches inside it; band headers give y &lt; 0.</summary>
        Private Function HitSection(ByVal pt As Point, ByRef x As Single, ByRef y As Single) As Section
            Dim p As New Point(pt.X - AutoScrollPosition.X, pt.Y - AutoScrollPosition.Y)
            Dim top As Integer = 0
            For Each s As Section In _report.Sections
                Dim bottom As Integer = top + BandH + Px(s.Height)
                If p.Y >= top AndAlso p.Y < bottom Then
                    x = p.X / Dpi
                    y = (p.Y - top - BandH) / Dpi
                    Return s
                End If
                top = bottom
            Next
            Return Nothing
        End Function

        Private Function HitControl(ByVal sec As Section, ByVal x As Single, ByVal y As Single) As ARControl
            Dim tol As Single = 3 / Dpi
            For i As Integer = sec.Controls.Count - 1 To 0 Step -1
                Dim c As ARControl = sec.Controls(i)
                If x >= c.Left - tol AndAlso x <= c.Left + c.Width + tol AndAlso y >= c.Top - tol AndAlso y <= c.Top + c.Height + tol Then Return c
            Next
            Return Nothing
        End Function

        Private Function ControlRect(ByVal c As ARControl) As Rectangle
            Dim top As Integer = If(c.Parent Is Nothing, 0, SectionTop(c.Parent))
            Return New Rectangle(Px(c.Left), top + Px(c.Top), Px(c.Width), Px(c.Height))
        End Function

        Private Function SelectedControls() As List(Of ARControl)
            Dim l As New List(Of ARControl)
            For Each o As Object In _selection
                If TypeOf o Is ARControl Then l.Add(CType(o, ARControl))
            Next
            Return l
        End Function
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim w As Integer = Px(ReportWidth)
            Dim top As Integer = 0
            For Each s As Section In _report.Sections
                Dim band As New Rectangle(0, top, w, BandH)
                g.FillRectangle(If(_selection.Contains(s), SystemBrushes.Highlight, SystemBrushes.Control), band)
                g.DrawRectangle(SystemPens.ControlDark, band)
                g.DrawString(s.Name, Font, If(_selection.Contains(s), SystemBrushes.HighlightText, SystemBrushes.ControlText), 4, top + 2)
                Dim area As New Rectangle(0, top + BandH, w, Px(s.Height))
                g.FillRectangle(Brushes.White, area)
                If s.BackColor.A > 0 Then g.FillRectangle(New SolidBrush(s.BackColor), area)
                If _drawGrid Then PaintGrid(g, area)
                Dim state As Drawing2D.GraphicsState = g.Save
                g.SetClip(area, Drawing2D.CombineMode.Intersect)
                For Each c As ARControl In s.Controls
                    PaintControl(g, c, New Rectangle(Px(c.Left), area.Top + Px(c.Top), Px(c.Width), Px(c.Height)))
                Next
                g.Restore(state)
                top = area.Bottom
            Next
            For Each c As ARControl In SelectedControls().FindAll(Function(x) x.Parent IsNot Nothing)
                Dim r As Rectangle = ControlRect(c)
                Using p As New Pen(SystemColors.Highlight)
                    g.DrawRectangle(p, r)
                End Using
                For Each hp As Point In New Point() {r.Location, New Point(r.Right, r.Top), New Point(r.Left, r.Bottom), New Point(r.Right, r.Bottom)}
                    g.FillRectangle(Brushes.Black, hp.X - 2, hp.Y - 2, 5, 5)
                Next
            Next
        End Sub

        Private Sub PaintGrid(ByVal g As Graphics, ByVal area As Rectangle)
            Dim gx As Single = Grid(True) * Dpi, gy As Single = Grid(False) * Dpi
            If gx < 4 Then gx *= CSng(Math.Ceiling(4 / gx))
            If gy < 4 Then gy *= CSng(Math.Ceiling(4 / gy))
            For y As Single = area.Top To area.Bottom Step gy
                For x As Single = 0 To area.Right Step gx
                    g.FillRectangle(Brushes.Silver, x, y, 1, 1)
                Next
            Next
        End Sub

        Private Shared Function LinePen(ByVal color As Color, ByVal weight As Single, ByVal style As LineStyle) As Pen
            Dim p As New Pen(color, Math.Max(1, weight))
            Select Case style
                Case LineStyle.Dash : p.DashStyle = Drawing2D.DashStyle.Dash
                Case LineStyle.Dot : p.DashStyle = Drawing2D.DashStyle.Dot
                Case LineStyle.DashDot : p.DashStyle = Drawing2D.DashStyle.DashDot
                Case LineStyle.DashDotDot : p.DashStyle = Drawing2D.DashStyle.DashDotDot
            End Select
            Return p
        End Function

        Private Sub PaintControl(ByVal g As Graphics, ByVal c As ARControl, ByVal r As Rectangle)
            If c.BackColor.A > 0 Then
                Using b As New SolidBrush(c.BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            If TypeOf c Is Line Then
                Dim l As Line = CType(c, Line)
                Dim oy As Integer = r.Top - Px(c.Top)
                Using p As Pen = LinePen(l.LineColor, l.LineWeight, l.LineStyle)
                    g.DrawLine(p, Px(l.X1), oy + Px(l.Y1), Px(l.X2), oy + Px(l.Y2))
                End Using
            ElseIf TypeOf c Is Shape Then
                Dim sh As Shape = CType(c, Shape)
                Using p As Pen = LinePen(sh.LineColor, sh.LineWeight, sh.LineStyle)
                    If sh.Style = ShapeType.Ellipse Then g.DrawEllipse(p, r) Else g.DrawRectangle(p, r)
                End Using
            ElseIf TypeOf c Is Picture Then
                Dim pic As Picture = CType(c, Picture)
                If pic.Image IsNot Nothing Then
                    If pic.SizeMode = SizeModes.Clip Then g.DrawImage(pic.Image, r.Location) Else g.DrawImage(pic.Image, r)
                End If
                g.DrawRectangle(Pens.Gray, r)
            ElseIf TypeOf c Is PageBreak Then
                Using p As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dash}
                    g.DrawLine(p, 0, r.Top, Px(ReportWidth), r.Top)
                End Using
            Else
                Dim o As Object = c
                Dim text As String = o.Text
                Dim f As Font = o.Font
                Dim tr As Rectangle = r
                If TypeOf c Is CheckBox Then
                    Dim box As Integer = Math.Min(12, Math.Max(r.Height - 2, 4))
                    Dim bx As Integer = If(CType(c, CheckBox).CheckAlignment.ToString.EndsWith("Right"), r.Right - box - 1, r.Left + 1)
                    Dim br As New Rectangle(bx, r.Top + (r.Height - box) \ 2, box, box)
                    g.DrawRectangle(Pens.Black, br)
                    If CType(c, CheckBox).Checked Then g.DrawLine(Pens.Black, br.Left + 2, br.Top + box \ 2, br.Left + box \ 2, br.Bottom - 2) : g.DrawLine(Pens.Black, br.Left + box \ 2, br.Bottom - 2, br.Right - 2, br.Top + 2)
                    tr = If(bx = r.Left + 1, New Rectangle(r.Left + box + 4, r.Top, Math.Max(r.Width - box - 4, 1), r.Height), New Rectangle(r.Left, r.Top, Math.Max(r.Width - box - 4, 1), r.Height))
                End If
                Using sf As New StringFormat, b As New SolidBrush(CType(o.ForeColor, Color))
                    If Not TypeOf c Is CheckBox Then
                        Select Case CType(o.Alignment, TextAlignment)
                            Case TextAlignment.Center : sf.Alignment = StringAlignment.Center
                            Case TextAlignment.Right : sf.Alignment = StringAlignment.Far
                        End Select
                    Else
                        sf.LineAlignment = StringAlignment.Center
                    End If
                    g.DrawString(If(text = "" AndAlso c.DataField <> "", c.DataField, text), f, b, tr, sf)
                End Using
                Using p As New Pen(Color.DarkGray) With {.DashStyle = Drawing2D.DashStyle.Dot}
                    g.DrawRectangle(p, r)
                End Using
            End If
        End Sub
#End Region

#Region "Mouse and keyboard"
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim x, y As Single
            Dim sec As Section = HitSection(e.Location, x, y)
            _down = e.Location
            _mode = 0
            _moved = False
            If e.Button <> MouseButtons.Left Then
                If sec IsNot Nothing AndAlso y >= 0 Then
                    Dim hit As ARControl = HitControl(sec, x, y)
                    If hit IsNot Nothing AndAlso Not _selection.Contains(hit) Then _selection.Select(hit, False)
                End If
                Exit Sub
            End If
            Dim kind As String = If(ToolBoxItem Is Nothing, "", ToolBoxItem.ToString)
            If sec Is Nothing Then
                _selection.Clear()
                Exit Sub
            End If
            If y < 0 Then
                Dim i As Integer = IndexOfSection(sec)
                If i > 0 AndAlso y * Dpi < -BandH + 5 Then
                    BeginResizeSection(_report.Sections(i - 1))
                Else
                    _selection.Select(sec, False)
                End If
                Exit Sub
            End If
            If kind <> "" Then
                Dim c As ARControl = NewControl(kind)
                ToolBoxItem = Nothing
                If c Is Nothing Then Exit Sub
                Snapshot()
                c.Left = Snap(x, True)
                c.Top = Snap(y, False)
                sec.Controls.Add(c)
                _selection.Select(c, False)
                Changed()
                Exit Sub
            End If
            Dim ctl As ARControl = HitControl(sec, x, y)
            If ctl Is Nothing Then
                If y * Dpi > Px(sec.Height) - 5 Then
                    BeginResizeSection(sec)
                Else
                    _selection.Select(sec, False)
                End If
                Exit Sub
            End If
            If (ModifierKeys And (Keys.Control Or Keys.Shift)) <> 0 Then
                _selection.Toggle(ctl)
                Exit Sub
            End If
            If Not _selection.Contains(ctl) Then _selection.Select(ctl, False)
            If LockControls Then Exit Sub
            Dim sel As List(Of ARControl) = SelectedControls()
            Dim r As Rectangle = ControlRect(ctl)
            Dim p As New Point(e.X - AutoScrollPosition.X, e.Y - AutoScrollPosition.Y)
            _mode = If(sel.Count = 1 AndAlso Math.Abs(p.X - r.Right) <= 4 AndAlso Math.Abs(p.Y - r.Bottom) <= 4, 2, 1)
            _orig.Clear()
            For Each c As ARControl In sel
                _orig.Add(c.GetBounds)
            Next
            _before = LayoutBytes()
        End Sub

        Private Sub BeginResizeSection(ByVal sec As Section)
            _mode = 3
            _sizeSec = sec
            _secH = sec.Height
            _before = LayoutBytes()
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _mode = 0 Then
                Dim x, y As Single
                Dim sec As Section = HitSection(e.Location, x, y)
                Cursor = Cursors.Default
                If sec IsNot Nothing Then
                    If (y < 0 AndAlso IndexOfSection(sec) > 0 AndAlso y * Dpi < -BandH + 5) OrElse (y >= 0 AndAlso y * Dpi > Px(sec.Height) - 5 AndAlso HitControl(sec, x, y) Is Nothing) Then Cursor = Cursors.HSplit
                End If
                Exit Sub
            End If
            Dim dx As Single = (e.X - _down.X) / Dpi, dy As Single = (e.Y - _down.Y) / Dpi
            If Not _moved AndAlso Math.Abs(e.X - _down.X) < 3 AndAlso Math.Abs(e.Y - _down.Y) < 3 Then Exit Sub
            _moved = True
            If _mode = 3 Then
                Dim minH As Single = 0
                For Each c As ARControl In _sizeSec.Controls
                    minH = Math.Max(minH, c.Top + c.Height)
                Next
                _sizeSec.Height = Math.Max(minH, Snap(_secH + dy, False))
                Invalidate()
                Exit Sub
            End If
            Dim sel As List(Of ARControl) = SelectedControls()
            For i As Integer = 0 To Math.Min(sel.Count, _orig.Count) - 1
                Dim o As RectangleF = _orig(i)
                If _mode = 2 Then
                    sel(i).Width = Math.Max(0, Snap(o.Width + dx, True))
                    sel(i).Height = Math.Max(0, Snap(o.Height + dy, False))
                Else
                    sel(i).Left = Math.Max(0, Snap(o.Left + dx, True))
                    sel(i).Top = Math.Max(0, Snap(o.Top + dy, False))
                End If
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _mode <> 0 AndAlso _moved Then
                PushUndo(_before)
                Changed()
            End If
            _mode = 0
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.C : ExecuteAction(CType(ActCopy, DesignerAction))
                    Case Keys.V : ExecuteAction(CType(ActPaste, DesignerAction))
                    Case Keys.X : Cut()
                    Case Keys.Z : UndoRedo(_undo, _redo)
                    Case Keys.Y : UndoRedo(_redo, _undo)
                    Case Else : Exit Sub
                End Select
                e.Handled = True
                Exit Sub
            End If
            Dim dx, dy As Single
            Select Case e.KeyCode
                Case Keys.Delete : DeleteSelection()
                Case Keys.Left : dx = -Grid(True)
                Case Keys.Right : dx = Grid(True)
                Case Keys.Up : dy = -Grid(False)
                Case Keys.Down : dy = Grid(False)
                Case Else : Exit Sub
            End Select
            Dim sel As List(Of ARControl) = SelectedControls()
            If (dx <> 0 OrElse dy <> 0) AndAlso sel.Count > 0 AndAlso Not LockControls Then
                Snapshot()
                For Each c As ARControl In sel
                    c.Left = Math.Max(0, c.Left + dx)
                    c.Top = Math.Max(0, c.Top + dy)
                Next
                Changed()
            End If
            e.Handled = True
        End Sub

        Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
            MyBase.OnDragOver(e)
            e.Effect = If(e.Data.GetDataPresent(GetType(FieldDrop)), DragDropEffects.Copy, DragDropEffects.None)
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim fd As FieldDrop = CType(e.Data.GetData(GetType(FieldDrop)), FieldDrop)
            Dim x, y As Single
            Dim sec As Section = HitSection(PointToClient(New Point(e.X, e.Y)), x, y)
            If fd Is Nothing OrElse sec Is Nothing OrElse y < 0 Then Exit Sub
            Snapshot()
            Dim t As New TextBox
            t.Name = If(FindControl(fd.Field) Is Nothing, fd.Field, UniqueName(fd.Field))
            t.DataField = fd.Field
            t.Text = fd.Field
            t.Left = Snap(x, True)
            t.Top = Snap(y, False)
            sec.Controls.Add(t)
            _selection.Select(t, False)
            Changed()
        End Sub
#End Region

#Region "Editing"
        Private Function IndexOfSection(ByVal sec As Section) As Integer
            For i As Integer = 0 To _report.Sections.Count - 1
                If _report.Sections(i) Is sec Then Return i
            Next
            Return -1
        End Function

        Private Function NewControl(ByVal kind As String) As ARControl
            Dim c As ARControl
            Select Case kind
                Case "Label" : c = New Label
                Case "TextBox" : c = New TextBox
                Case "CheckBox" : c = New CheckBox
                Case "Picture" : c = New Picture With {.Height = 1}
                Case "Shape" : c = New Shape With {.Height = 1}
                Case "Line" : c = New Line
                Case "PageBreak" : c = New PageBreak With {.Width = ReportWidth}
                Case Else : Return Nothing
            End Select
            c.Name = UniqueName(kind)
            If TypeOf c Is Label OrElse TypeOf c Is TextBox OrElse TypeOf c Is CheckBox Then CObj(c).Text = c.Name
            Return c
        End Function

        Private Function UniqueName(ByVal stem As String) As String
            Dim names As New List(Of String)
            For Each s As Section In _report.Sections
                names.Add(LCase(s.Name))
                For Each c As ARControl In s.Controls
                    names.Add(LCase(c.Name))
                Next
            Next
            Dim n As Integer = 1
            Do While names.Contains(LCase(stem & n))
                n += 1
            Loop
            Return stem & n
        End Function

        Private Function LayoutBytes() As Byte()
            Dim dirty As Boolean = _report.IsDirty
            Using ms As New MemoryStream
                _report.SaveLayout(ms)
                _report.IsDirty = dirty
                Return ms.ToArray
            End Using
        End Function

        Private Sub Snapshot()
            PushUndo(LayoutBytes())
        End Sub

        Private Sub PushUndo(ByVal data As Byte())
            If data Is Nothing Then Exit Sub
            _undo.Add(data)
            If _undo.Count > 50 Then _undo.RemoveAt(0)
            _redo.Clear()
        End Sub

        Private Sub UndoRedo(ByVal source As List(Of Byte()), ByVal target As List(Of Byte()))
            If source.Count = 0 Then Exit Sub
            target.Add(LayoutBytes())
            Dim r As New ActiveReport
            r.LoadLayout(New MemoryStream(source(source.Count - 1)))
            source.RemoveAt(source.Count - 1)
            If r.DataSource Is Nothing Then r.DataSource = _report.DataSource
            SetReport(r)
            Changed()
        End Sub

        Private Sub DeleteSelection()
            Dim sel As List(Of ARControl) = SelectedControls()
            If sel.Count = 0 OrElse LockControls Then Exit Sub
            Snapshot()
            For Each c As ARControl In sel
                If c.Parent IsNot Nothing Then c.Parent.Controls.Remove(c)
            Next
            _selection.Clear()
            Changed()
        End Sub

        Private Sub Cut()
            ExecuteAction(CType(ActCopy, DesignerAction))
            DeleteSelection()
        End Sub

        Private Shared Function CloneControl(ByVal c As ARControl) As ARControl
            Dim n As ARControl = CType(Activator.CreateInstance(c.GetType), ARControl)
            For Each p As Reflection.PropertyInfo In c.GetType.GetProperties
                If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso p.Name <> "Location" AndAlso p.Name <> "Size" Then
                    Try
                        p.SetValue(n, p.GetValue(c, Nothing), Nothing)
                    Catch
                    End Try
                End If
            Next
            If TypeOf c Is Line Then
                Dim l As Line = CType(c, Line), nl As Line = CType(n, Line)
                nl.X1 = l.X1 : nl.Y1 = l.Y1 : nl.X2 = l.X2 : nl.Y2 = l.Y2
            End If
            Return n
        End Function

        Private Sub Paste()
            If _clip.Count = 0 Then Exit Sub
            Snapshot()
            Dim target As Section = Nothing
            If _selection.Count = 1 AndAlso TypeOf _selection(0) Is Section Then target = CType(_selection(0), Section)
            Dim added As New List(Of Object)
            For Each kv As KeyValuePair(Of String, ARControl) In _clip
                Dim sec As Section = target
                If sec Is Nothing Then
                    For Each s As Section In _report.Sections
                        If s.Name = kv.Key OrElse (sec Is Nothing AndAlso TypeOf s Is Detail) Then sec = s
                    Next
                End If
                If sec Is Nothing AndAlso _report.Sections.Count > 0 Then sec = _report.Sections(0)
                If sec Is Nothing Then Exit For
                Dim c As ARControl = CloneControl(kv.Value)
                If FindControl(c.Name) IsNot Nothing Then c.Name = UniqueName(c.GetType.Name)
                sec.Controls.Add(c)
                If sec.Height < c.Top + c.Height Then sec.Height = c.Top + c.Height
                added.Add(c)
            Next
            _selection.SetAll(added)
            Changed()
        End Sub

        Private Function FindControl(ByVal name As String) As ARControl
            For Each s As Section In _report.Sections
                For Each c As ARControl In s.Controls
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
            Next
            Return Nothing
        End Function

        Private Sub PageSetup()
            Dim pgs As ReportPageSettings = _report.PageSettings, m As PageMargins = pgs.Margins
            Dim land As Boolean = pgs.Orientation = Document.PageOrientation.Landscape
            Dim mg() As Single = {m.Left, m.Right, m.Top, m.Bottom}
            If PrinterSettings.InstalledPrinters.Count > 0 Then
                Using dlg As New PageSetupDialog
                    Dim ps As New PageSettings With {.Landscape = land, .Margins = New Margins(CInt(mg(0) * 100), CInt(mg(1) * 100), CInt(mg(2) * 100), CInt(mg(3) * 100))}
                    Dim kind As PaperKind = ps.PaperSize.Kind
                    dlg.PageSettings = ps
                    dlg.EnableMetric = True
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    Snapshot()
                    If ps.PaperSize.Kind = PaperKind.Custom Then
                        pgs.PaperWidth = ps.PaperSize.Width / 100.0F
                        pgs.PaperHeight = ps.PaperSize.Height / 100.0F
                    ElseIf ps.PaperSize.Kind <> kind Then
                        pgs.PaperKind = ps.PaperSize.Kind
                    End If
                    land = ps.Landscape
                    mg = New Single() {ps.Margins.Left / 100.0F, ps.Margins.Right / 100.0F, ps.Margins.Top / 100.0F, ps.Margins.Bottom / 100.0F}
                End Using
            ElseIf Not MarginsDialog(land, mg) Then
                Exit Sub
            End If
            pgs.Orientation = If(land, Document.PageOrientation.Landscape, Document.PageOrientation.Portrait)
            m.Left = mg(0) : m.Right = mg(1) : m.Top = mg(2) : m.Bottom = mg(3)
            Changed()
        End Sub

        ''' <summary>Orientation and margins (in cm) when no printer is installed for the page setup dialog.</summary>
        Private Function MarginsDialog(ByRef land As Boolean, ByVal mg() As Single) As Boolean
            Using f As New Form With {.Text = "Seite einrichten", .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(250, 200)}
                Dim nums(3) As NumericUpDown
                Dim names() As String = {"links", "rechts", "oben", "unten"}
                For i As Integer = 0 To 3
                    f.Controls.Add(New System.Windows.Forms.Label With {.Text = "Rand " & names(i) & " (cm)", .Location = New Point(10, 14 + i * 28), .AutoSize = True})
                    nums(i) = New NumericUpDown With {.DecimalPlaces = 2, .Increment = 0.1D, .Maximum = 20, .Value = CDec(Math.Round(mg(i) * 2.54, 2)), .Location = New Point(140, 10 + i * 28), .Width = 90}
                    f.Controls.Add(nums(i))
                Next
                Dim chk As New System.Windows.Forms.CheckBox With {.Text = "Querformat", .Checked = land, .Location = New Point(10, 124), .AutoSize = True}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(70, 160)}
                Dim cancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(155, 160)}
                f.Controls.AddRange(New Control() {chk, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog(Me) <> DialogResult.OK Then Return False
                Snapshot()
                land = chk.Checked
                For i As Integer = 0 To 3
                    mg(i) = CSng(nums(i).Value) / 2.54F
                Next
                Return True
            End Using
        End Function

        Private Shared Function IsText(ByVal c As ARControl) As Boolean
            Return TypeOf c Is TextBox OrElse TypeOf c Is Label OrElse TypeOf c Is CheckBox
        End Function

        Private Shared Function StyleOf(ByVal action As DesignerAction) As FontStyle
            Select Case action
                Case DesignerAction.Bold : Return FontStyle.Bold
                Case DesignerAction.Italic : Return FontStyle.Italic
                Case Else : Return FontStyle.Underline
            End Select
        End Function

        Private Shared Function AlignOf(ByVal action As DesignerAction) As TextAlignment
            Select Case action
                Case DesignerAction.Center : Return TextAlignment.Center
                Case DesignerAction.AlignRight : Return TextAlignment.Right
                Case DesignerAction.Justify : Return TextAlignment.Justify
                Case Else : Return TextAlignment.Left
            End Select
        End Function

        Public Function QueryActionEnabled(ByVal action As DesignerAction) As Boolean
            Dim sel As List(Of ARControl) = SelectedControls()
            Select Case action
                Case CType(ActPageSetup, DesignerAction), DesignerAction.ViewGrid
                    Return True
                Case CType(ActPaste, DesignerAction)
                    Return _clip.Count > 0
                Case CType(ActCopy, DesignerAction), DesignerAction.BringToFront, DesignerAction.SendToBack, DesignerAction.SizeToGrid, DesignerAction.CenterHoriz, DesignerAction.CenterVert
                    Return sel.Count > 0
                Case DesignerAction.Bold, DesignerAction.Italic, DesignerAction.Underline
                    Return sel.Exists(AddressOf IsText)
                Case DesignerAction.AlignLeft, DesignerAction.Center, DesignerAction.AlignRight, DesignerAction.Justify
                    Return sel.Exists(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Label)
                Case DesignerAction.MakeHorizSpaceEqual, DesignerAction.MakeVertSpaceEqual
                    Return sel.Count > 2
                Case DesignerAction.MakeSameHeight, DesignerAction.MakeSameWidth, DesignerAction.MakeSameSize, DesignerAction.AlignTops, DesignerAction.AlignBottoms,
                     DesignerAction.AlignLefts, DesignerAction.AlignRights, DesignerAction.AlignMiddles, DesignerAction.AlignCenters, DesignerAction.IncreaseHorizSpace,
                     DesignerAction.DecreaseHorizSpace, DesignerAction.IncreaseVertSpace, DesignerAction.DecreaseVertSpace, DesignerAction.RemoveHorizSpace, DesignerAction.RemoveVertSpace
                    Return sel.Count > 1
            End Select
            ' EditScript, ReorderGroups, Bullets, Outdent and Indent all reach this line, so they
            ' always count as disabled and ExecuteAction returns before doing anything for them.
            ' In ActiveReports, EditScript opens the report's script editor.
            Return False
        End Function

        Public Function QueryActionChecked(ByVal action As DesignerAction) As Boolean
            Dim sel As List(Of ARControl) = SelectedControls()
            Select Case action
                Case DesignerAction.ViewGrid
                    Return _drawGrid
                Case DesignerAction.Bold, DesignerAction.Italic, DesignerAction.Underline
                    Dim st As FontStyle = StyleOf(action)
                    Dim texts As List(Of ARControl) = sel.FindAll(AddressOf IsText)
                    Return texts.Count > 0 AndAlso texts.TrueForAll(Function(c) (CType(CObj(c).Font, Font).Style And st) = st)
                Case DesignerAction.AlignLeft, DesignerAction.Center, DesignerAction.AlignRight, DesignerAction.Justify
                    Dim texts As List(Of ARControl) = sel.FindAll(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Label)
                    Return texts.Count > 0 AndAlso texts.TrueForAll(Function(c) CType(CObj(c).Alignment, TextAlignment) = AlignOf(action))
            End Select
            Return False
        End Function

        Public Sub ExecuteAction(ByVal action As DesignerAction)
            Select Case CInt(action)
                Case ActPageSetup
                    PageSetup()
                    Exit Sub
                Case ActPaste
                    Paste()
                    Exit Sub
                Case ActCopy
                    _clip = New List(Of KeyValuePair(Of String, ARControl))
                    For Each c As ARControl In SelectedControls()
                        _clip.Add(New KeyValuePair(Of String, ARControl)(If(c.Parent Is Nothing, "", c.Parent.Name), CloneControl(c)))
                    Next
                    RaiseEvent StatusChanged(Me, EventArgs.Empty)
                    Exit Sub
            End Select
            If Not QueryActionEnabled(action) Then Exit Sub
            If action = DesignerAction.ViewGrid Then
                DrawGrid = Not DrawGrid
                RaiseEvent StatusChanged(Me, EventArgs.Empty)
                Exit Sub
            End If
            Dim sel As List(Of ARControl) = SelectedControls()
            Dim first As ARControl = sel(0)
            Snapshot()
            Select Case action
                Case DesignerAction.Bold, DesignerAction.Italic, DesignerAction.Underline
                    Dim st As FontStyle = StyleOf(action)
                    Dim setOn As Boolean = Not QueryActionChecked(action)
                    For Each c As ARControl In sel.FindAll(AddressOf IsText)
                        Dim f As Font = CObj(c).Font
                        CObj(c).Font = New Font(f, If(setOn, f.Style Or st, f.Style And Not st))
                    Next
                Case DesignerAction.AlignLeft, DesignerAction.Center, DesignerAction.AlignRight, DesignerAction.Justify
                    For Each c As ARControl In sel
                        If TypeOf c Is TextBox OrElse TypeOf c Is Label Then CObj(c).Alignment = AlignOf(action)
                    Next
                Case DesignerAction.BringToFront
                    For Each c As ARControl In sel
                        c.BringToFront()
                    Next
                Case DesignerAction.SendToBack
                    For i As Integer = sel.Count - 1 To 0 Step -1
                        sel(i).SendToBack()
                    Next
                Case DesignerAction.SizeToGrid
                    For Each c As ARControl In sel
                        Dim sx As Boolean = SnapGrid
                        SnapGrid = True
                        c.Left = Snap(c.Left, True) : c.Top = Snap(c.Top, False)
                        c.Width = Snap(c.Width, True) : c.Height = Snap(c.Height, False)
                        SnapGrid = sx
                    Next
                Case DesignerAction.CenterHoriz, DesignerAction.CenterVert
                    Dim h As Boolean = action = DesignerAction.CenterHoriz
                    Dim lo As Single = Single.MaxValue, hi As Single = Single.MinValue
                    For Each c As ARControl In sel
                        lo = Math.Min(lo, Pos(c, h)) : hi = Math.Max(hi, Pos(c, h) + Extent(c, h))
                    Next
                    Dim room As Single = If(h, ReportWidth, If(first.Parent Is Nothing, hi, first.Parent.Height))
                    For Each c As ARControl In sel
                        SetPos(c, h, Math.Max(0, Pos(c, h) + (room - (hi - lo)) / 2 - lo))
                    Next
                Case Else
                    For Each c As ARControl In sel
                        Select Case action
                            Case DesignerAction.MakeSameHeight : c.Height = first.Height
                            Case DesignerAction.MakeSameWidth : c.Width = first.Width
                            Case DesignerAction.MakeSameSize : c.Width = first.Width : c.Height = first.Height
                            Case DesignerAction.AlignTops : c.Top = first.Top
                            Case DesignerAction.AlignBottoms : c.Top = first.Top + first.Height - c.Height
                            Case DesignerAction.AlignLefts : c.Left = first.Left
                            Case DesignerAction.AlignRights : c.Left = first.Left + first.Width - c.Width
                            Case DesignerAction.AlignMiddles : c.Top = first.Top + (first.Height - c.Height) / 2
                            Case DesignerAction.AlignCenters : c.Left = first.Left + (first.Width - c.Width) / 2
                        End Select
                    Next
                    Spacing(action, sel)
            End Select
            Changed()
        End Sub

        Private Shared Function Pos(ByVal c As ARControl, ByVal h As Boolean) As Single
            Return If(h, c.Left, c.Top)
        End Function

        Private Shared Function Extent(ByVal c As ARControl, ByVal h As Boolean) As Single
            Return If(h, c.Width, c.Height)
        End Function

        Private Shared Sub SetPos(ByVal c As ARControl, ByVal h As Boolean, ByVal v As Single)
            If h Then c.Left = v Else c.Top = v
        End Sub

        Private Sub Spacing(ByVal action As DesignerAction, ByVal sel As List(Of ARControl))
            Dim h As Boolean
            Select Case action
                Case DesignerAction.MakeHorizSpaceEqual, DesignerAction.IncreaseHorizSpace, DesignerAction.DecreaseHorizSpace, DesignerAction.RemoveHorizSpace
                    h = True
                Case DesignerAction.MakeVertSpaceEqual, DesignerAction.IncreaseVertSpace, DesignerAction.DecreaseVertSpace, DesignerAction.RemoveVertSpace
                    h = False
                Case Else
                    Exit Sub
            End Select
            Dim l As New List(Of ARControl)(sel)
            l.Sort(Function(a, b) Pos(a, h).CompareTo(Pos(b, h)))
            Dim n As Integer = l.Count
            Dim total As Single = 0
            For Each c As ARControl In l
                total += Extent(c, h)
            Next
            Dim gap As Single = (Pos(l(n - 1), h) + Extent(l(n - 1), h) - Pos(l(0), h) - total) / Math.Max(n - 1, 1)
            For i As Integer = 1 To n - 1
                Dim prevEnd As Single = Pos(l(i - 1), h) + Extent(l(i - 1), h)
                Select Case action
                    Case DesignerAction.MakeHorizSpaceEqual, DesignerAction.MakeVertSpaceEqual
                        SetPos(l(i), h, prevEnd + gap)
                    Case DesignerAction.RemoveHorizSpace, DesignerAction.RemoveVertSpace
                        SetPos(l(i), h, prevEnd)
                    Case DesignerAction.IncreaseHorizSpace, DesignerAction.IncreaseVertSpace
                        SetPos(l(i), h, Pos(l(i), h) + i * Grid(h))
                    Case Else
                        SetPos(l(i), h, Math.Max(0, Pos(l(i), h) - i * Grid(h)))
                End Select
            Next
        End Sub
#End Region
    End Class

    ''' <summary>Drag data of a data field dragged from the report explorer onto the designer.</summary>
    Friend Class FieldDrop
        Public Field As String
    End Class

    ''' <summary>Tree of the designed report: its sections with their controls, and the data source fields.</summary>
    Public Class ReportExplorer
        Inherits TreeView
        Private WithEvents _designer As Designer
        Private _filling As Boolean
        Private _fields As TreeNode
        Private _drag As TreeNode
        Private _dragAt As Point

        Public Sub New()
            HideSelection = False
        End Sub

        Public Property ReportDesigner As Designer
            Get
                Return _designer
            End Get
            Set(ByVal value As Designer)
                _designer = value
                Fill()
            End Set
        End Property

        Private Sub Fill() Handles _designer.ReportChanged
            _filling = True
            BeginUpdate()
            Nodes.Clear()
            If _designer IsNot Nothing Then
                For Each s As Section In _designer.Report.Sections
                    Dim sn As TreeNode = Nodes.Add(s.Name)
                    sn.Tag = s
                    For Each c As ARControl In s.Controls
                        sn.Nodes.Add(New TreeNode(c.Name & If(c.DataField <> "", " [" & c.DataField & "]", "")) With {.Tag = c})
                    Next
                    sn.Expand()
                Next
                _fields = Nodes.Add("Felder")
                _fields.Nodes.Add("")
            End If
            EndUpdate()
            _filling = False
            ShowSelection()
        End Sub

        Private Sub OnSelectionChanged() Handles _designer.SelectionChanged
            If Not ShowSelection() Then Fill()
        End Sub

        Private Function ShowSelection() As Boolean
            If _designer Is Nothing OrElse _designer.Selection.Count = 0 Then Return True
            Dim target As Object = _designer.Selection(_designer.Selection.Count - 1)
            For Each sn As TreeNode In Nodes
                For Each n As TreeNode In If(sn.Tag Is target, New TreeNode() {sn}, sn.Nodes.Cast(Of TreeNode).ToArray)
                    If n.Tag Is target Then
                        _filling = True
                        SelectedNode = n
                        _filling = False
                        Return True
                    End If
                Next
            Next
            Return False
        End Function

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            If _filling OrElse _designer Is Nothing OrElse TypeOf e.Node.Tag Is FieldDrop OrElse e.Node.Tag Is Nothing Then Exit Sub
            If Not _designer.Selection.Contains(e.Node.Tag) Then _designer.Selection.Select(e.Node.Tag, False)
        End Sub

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            MyBase.OnBeforeExpand(e)
            If e.Node IsNot _fields OrElse _designer Is Nothing Then Exit Sub
            _fields.Nodes.Clear()
            Dim ds As DataSources.OleDBDataSource = TryCast(_designer.Report.DataSource, DataSources.OleDBDataSource)
            If ds Is Nothing OrElse ds.SQL = "" Then Exit Sub
            Try
                Using cn As New System.Data.OleDb.OleDbConnection(ds.ConnectionString)
                    cn.Open()
                    Using cmd As New System.Data.OleDb.OleDbCommand(ds.SQL, cn), rd As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
                        For i As Integer = 0 To rd.FieldCount - 1
                            _fields.Nodes.Add(New TreeNode(rd.GetName(i)) With {.Tag = New FieldDrop With {.Field = rd.GetName(i)}})
                        Next
                    End Using
                End Using
            Catch ex As Exception
                _fields.Nodes.Add(ex.Message)
            End Try
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim n As TreeNode = GetNodeAt(e.Location)
            _drag = If(n IsNot Nothing AndAlso TypeOf n.Tag Is FieldDrop, n, Nothing)
            _dragAt = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _drag Is Nothing OrElse e.Button <> MouseButtons.Left OrElse Math.Abs(e.X - _dragAt.X) + Math.Abs(e.Y - _dragAt.Y) < 5 Then Exit Sub
            Dim fd As FieldDrop = CType(_drag.Tag, FieldDrop)
            _drag = Nothing
            DoDragDrop(New DataObject(GetType(FieldDrop).FullName, fd), DragDropEffects.Copy)
        End Sub
    End Class

End Namespace
