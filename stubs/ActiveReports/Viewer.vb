' Stand-in for DataDynamics ActiveReports: report viewer and its toolbar.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.DataDynamics.ActiveReports.Toolbar

    ''' <summary>One button (or label, or separator) of the viewer toolbar.</summary>
    Public Class Tool
        Friend ReadOnly Item As ToolStripItem
        Friend ReadOnly BuiltIn As Integer
        Public Property Id As Integer

        Friend Sub New(ByVal item As ToolStripItem, ByVal id As Integer)
            Me.Item = item
            Me.Id = id
            BuiltIn = id
        End Sub

        Public Property Caption As String
            Get
                Return Item.Text
            End Get
            Set(ByVal value As String)
                Item.Text = value
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return Item.ToolTipText
            End Get
            Set(ByVal value As String)
                Item.ToolTipText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Item.Available
            End Get
            Set(ByVal value As Boolean)
                Item.Available = value
            End Set
        End Property
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Private ReadOnly _tool As Tool

        Public Sub New(ByVal tool As Tool)
            _tool = tool
        End Sub

        Public ReadOnly Property Tool As Tool
            Get
                Return _tool
            End Get
        End Property
    End Class

    ''' <summary>The viewer's tool strip; Tools are addressed by position.</summary>
    Public Class ViewerToolbar
        Inherits ToolStrip
        Private ReadOnly _tools As New List(Of Tool)
        Friend Event ToolClicked(ByVal tool As Tool)

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Tools As List(Of Tool)
            Get
                Return _tools
            End Get
        End Property

        Friend Function AddTool(ByVal caption As String, ByVal tip As String) As Tool
            Dim item As ToolStripItem
            If caption = "-" Then
                item = New ToolStripSeparator
            ElseIf tip = "" Then
                item = New ToolStripLabel(caption)
            Else
                item = New ToolStripButton(caption) With {.ToolTipText = tip, .DisplayStyle = ToolStripItemDisplayStyle.Text}
            End If
            Items.Add(item)
            Dim t As New Tool(item, _tools.Count)
            AddHandler item.Click, Sub() RaiseEvent ToolClicked(t)
            _tools.Add(t)
            Return t
        End Function
    End Class

End Namespace

Namespace Global.DataDynamics.ActiveReports.Viewer

    Public Enum ViewType
        Normal
    End Enum

    Public Enum DisplayUnits
        Centimeters
    End Enum

    ''' <summary>
    ''' Text and Width are only stored in this stub and no contents pane is shown beside the pages,
    ''' unlike ActiveReports, whose viewer can show the document's bookmarks in a table of contents
    ''' pane.
    ''' </summary>
    Public Class TableOfContents
        Public Property Text As String = "Contents"
        Public Property Width As Integer = 200
    End Class

    ''' <summary>Page navigation and zoom of a viewer; CurrentPage counts from 1 (0 = no page).</summary>
    Public Class ReportViewer
        Private ReadOnly _viewer As Viewer
        Private _page As Integer
        Private _zoom As Single = 1.0F

        ''' <summary>
        ''' AllowSplitter is only stored in this stub and the view never splits, unlike
        ''' ActiveReports, whose viewer can split its page area into two panes when this is set.
        ''' </summary>
        Public Property AllowSplitter As Boolean
        Public Property DisplayUnits As DisplayUnits
        Public Property MultiplePageCols As Integer = 3
        Public Property MultiplePageRows As Integer = 2
        ''' <summary>
        ''' RulerVisible is only stored in this stub and no ruler is ever drawn, unlike
        ''' ActiveReports, whose viewer shows rulers along the page area when this is true.
        ''' </summary>
        Public Property RulerVisible As Boolean
        Public Property ViewType As ViewType

        Friend Sub New(ByVal viewer As Viewer)
            _viewer = viewer
        End Sub

        Public Property CurrentPage As Integer
            Get
                Return _page
            End Get
            Set(ByVal value As Integer)
                Dim n As Integer = _viewer.PageCount
                _page = If(n = 0, 0, Math.Max(1, Math.Min(n, value)))
                _viewer.RefreshView()
            End Set
        End Property

        Public Property Zoom As Single
            Get
                Return _zoom
            End Get
            Set(ByVal value As Single)
                If value > 0 Then _zoom = Math.Min(value, 8.0F)
                _viewer.RefreshView()
            End Set
        End Property

        Public Sub MoveToBookmark(ByVal bookmark As Global.DataDynamics.ActiveReports.Document.Bookmark)
            If bookmark IsNot Nothing Then CurrentPage = bookmark.PageNumber
        End Sub
    End Class

    ''' <summary>Shows one page of a document at a time (or several side by side), scaled by Zoom.</summary>
    Public Class Viewer
        Inherits UserControl
        Private Const Dpi As Single = 96.0F
        Private Const Gap As Integer = 12

        Private ReadOnly _toolbar As New Toolbar.ViewerToolbar
        Private ReadOnly _area As New PageArea
        Private ReadOnly _rv As ReportViewer
        Private ReadOnly _toc As New TableOfContents
        Private _doc As Global.DataDynamics.ActiveReports.Document.Document
        Private _multi As Boolean
        Private _zoomLabel, _pageLabel As Toolbar.Tool

        Public Event ToolClick(ByVal sender As Object, ByVal e As Toolbar.ToolClickEventArgs)

        Private Class PageArea
            Inherits Panel
            Public Sub New()
                DoubleBuffered = True
                AutoScroll = True
                BackColor = Color.Gray
                Dock = DockStyle.Fill
            End Sub
        End Class

        Public Sub New()
            _rv = New ReportViewer(Me)
            _toolbar.Dock = DockStyle.Top
            _toolbar.GripStyle = ToolStripGripStyle.Hidden
            For Each s As String In New String() {"Drucken|Drucken", "Einrichten|Seite einrichten", "Kopieren|Seite kopieren", "-", "Suchen|Suchen", "-",
                    "Breite|Seitenbreite", "Seite|Ganze Seite", "-", "−|Verkleinern", "+|Vergrößern", "100%", "-", "|<|Erste Seite", "<|Vorherige Seite", "0 / 0",
                    ">|Nächste Seite", ">||Letzte Seite", "-", "Mehrere|Mehrere Seiten", "Export|Exportieren", "E-Mail|Per E-Mail senden"}
                Dim k As Integer = s.LastIndexOf("|"c)
                If k > 0 Then _toolbar.AddTool(s.Substring(0, k), s.Substring(k + 1)) Else _toolbar.AddTool(s, "")
            Next
            _zoomLabel = _toolbar.Tools(11)
            _pageLabel = _toolbar.Tools(15)
            AddHandler _toolbar.ToolClicked, AddressOf OnTool
            AddHandler _area.Paint, AddressOf PaintPages
            AddHandler _area.MouseDown, Sub(s As Object, e As MouseEventArgs) OnMouseDown(New MouseEventArgs(e.Button, e.Clicks, e.X + _area.Left, e.Y + _area.Top, e.Delta))
            AddHandler _area.Resize, Sub() RefreshView()
            Controls.Add(_area)
            Controls.Add(_toolbar)
        End Sub

        Public ReadOnly Property Toolbar As Toolbar.ViewerToolbar
            Get
                Return _toolbar
            End Get
        End Property

        Public ReadOnly Property ReportViewer As ReportViewer
            Get
                Return _rv
            End Get
        End Property

        Public ReadOnly Property TableOfContents As TableOfContents
            Get
                Return _toc
            End Get
        End Property

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return _doc
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                Dim same As Boolean = value Is _doc
                _doc = value
                _rv.CurrentPage = If(same, _rv.CurrentPage, 1)
            End Set
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return If(_doc Is Nothing, 0, _doc.Pages.Count)
            End Get
        End Property

        Private ReadOnly Property Shown As Integer
            Get
                Return Math.Max(0, Math.Min(PageCount, _rv.CurrentPage) - 1)
            End Get
        End Property

        Private Function PageSize(ByVal pg As Global.DataDynamics.ActiveReports.Document.Page) As Size
            Return New Size(CInt(pg.Width * Dpi * _rv.Zoom), CInt(pg.Height * Dpi * _rv.Zoom))
        End Function

        Friend Sub RefreshView()
            If _zoomLabel Is Nothing Then Exit Sub
            _zoomLabel.Caption = CInt(_rv.Zoom * 100) & "%"
            _pageLabel.Caption = _rv.CurrentPage & " / " & PageCount
            If PageCount > 0 Then
                Dim sz As Size = PageSize(_doc.Pages(Shown))
                _area.AutoScrollMinSize = If(_multi, Size.Empty, New Size(sz.Width + 2 * Gap, sz.Height + 2 * Gap))
            Else
                _area.AutoScrollMinSize = Size.Empty
            End If
            _area.Invalidate()
        End Sub

        Private Sub PaintPages(ByVal sender As Object, ByVal e As PaintEventArgs)
            If PageCount = 0 Then Exit Sub
            Dim g As Graphics = e.Graphics
            If Not _multi Then
                Dim pg As Global.DataDynamics.ActiveReports.Document.Page = _doc.Pages(Shown)
                Dim sz As Size = PageSize(pg)
                Dim x As Integer = Math.Max(Gap, (_area.ClientSize.Width - sz.Width) \ 2) + _area.AutoScrollPosition.X
                DrawPage(g, pg, New Rectangle(x, Gap + _area.AutoScrollPosition.Y, sz.Width, sz.Height))
                Exit Sub
            End If
            Dim cols As Integer = Math.Max(1, _rv.MultiplePageCols), rows As Integer = Math.Max(1, _rv.MultiplePageRows)
            Dim cw As Integer = (_area.ClientSize.Width - Gap) \ cols, ch As Integer = (_area.ClientSize.Height - Gap) \ rows
            For i As Integer = 0 To cols * rows - 1
                Dim n As Integer = Shown - Shown Mod (cols * rows) + i
                If n >= PageCount Then Exit For
                Dim pg As Global.DataDynamics.ActiveReports.Document.Page = _doc.Pages(n)
                Dim k As Single = Math.Min((cw - Gap) / pg.Width, (ch - Gap) / pg.Height)
                If k > 0 Then DrawPage(g, pg, New Rectangle(Gap + (i Mod cols) * cw, Gap + (i \ cols) * ch, CInt(pg.Width * k), CInt(pg.Height * k)))
            Next
        End Sub

        Private Shared Sub DrawPage(ByVal g As Graphics, ByVal pg As Global.DataDynamics.ActiveReports.Document.Page, ByVal r As Rectangle)
            g.FillRectangle(Brushes.DimGray, r.X + 3, r.Y + 3, r.Width, r.Height)
            Dim state As Drawing2D.GraphicsState = g.Save
            g.SetClip(r)
            pg.Draw(g, r)
            g.Restore(state)
            g.DrawRectangle(Pens.Black, r)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Select Case e.KeyCode
                Case Keys.PageDown : _rv.CurrentPage += 1
                Case Keys.PageUp : _rv.CurrentPage -= 1
                Case Keys.Home : _rv.CurrentPage = 1
                Case Keys.End : _rv.CurrentPage = PageCount
            End Select
        End Sub

        Private Sub OnTool(ByVal tool As Toolbar.Tool)
            RaiseEvent ToolClick(Me, New Toolbar.ToolClickEventArgs(tool))
            If tool.Id <> tool.BuiltIn OrElse _doc Is Nothing Then Exit Sub
            Try
                Select Case tool.BuiltIn
                    Case 0 : _doc.Print(True, True)
                    Case 1
                        Using dlg As New PageSetupDialog With {.Document = _doc.Printer, .EnableMetric = True}
                            dlg.ShowDialog(Me)
                        End Using
                    Case 2 : If PageCount > 0 Then Clipboard.SetImage(PageImage(_doc.Pages(Shown)))
                    Case 4
                        Dim text As String = InputBox("Suchen nach:", "Suchen")
                        Dim page As Integer
                        If text = "" Then Exit Sub
                        If _doc.Find(text, page) Then _rv.CurrentPage = page + 1 Else MsgBox("""" & text & """ wurde nicht gefunden.", MsgBoxStyle.Information, "Suchen")
                    Case 6, 7
                        If PageCount = 0 Then Exit Sub
                        Dim pg As Global.DataDynamics.ActiveReports.Document.Page = _doc.Pages(Shown)
                        Dim fw As Single = (_area.ClientSize.Width - 2 * Gap - SystemInformation.VerticalScrollBarWidth) / (pg.Width * Dpi)
                        _rv.Zoom = If(tool.BuiltIn = 6, fw, Math.Min(fw, (_area.ClientSize.Height - 2 * Gap) / (pg.Height * Dpi)))
                    Case 9 : _rv.Zoom = _rv.Zoom / 1.25F
                    Case 10 : _rv.Zoom = _rv.Zoom * 1.25F
                    Case 13 : _rv.CurrentPage = 1
                    Case 14 : _rv.CurrentPage -= 1
                    Case 16 : _rv.CurrentPage += 1
                    Case 17 : _rv.CurrentPage = PageCount
                    Case 19
                        _multi = Not _multi
                        CType(tool.Item, ToolStripButton).Checked = _multi
                        RefreshView()
                    Case 20 : Export()
                    Case 21 : Process.Start("mailto:?subject=" & Uri.EscapeDataString(_doc.Name))
                End Select
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, tool.Caption)
            End Try
        End Sub

        Private Shared Function PageImage(ByVal pg As Global.DataDynamics.ActiveReports.Document.Page) As Bitmap
            Dim bmp As New Bitmap(CInt(pg.Width * Dpi), CInt(pg.Height * Dpi))
            Using g As Graphics = Graphics.FromImage(bmp)
                pg.Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Private Sub Export()
            If PageCount = 0 Then Exit Sub
            Using dlg As New SaveFileDialog With {.Filter = "PNG-Bild (*.png)|*.png", .FileName = _doc.Name & ".png"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                For i As Integer = 0 To PageCount - 1
                    Dim f As String = If(PageCount = 1, dlg.FileName, IO.Path.ChangeExtension(dlg.FileName, Nothing) & "_" & (i + 1) & ".png")
                    Using bmp As Bitmap = PageImage(_doc.Pages(i))
                        bmp.Save(f, Imaging.ImageFormat.Png)
                    End Using
                Next
            End Using
        End Sub
    End Class

End Namespace
