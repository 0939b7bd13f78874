' Stand-in for DataDynamics ActiveReports: the rendered document, its pages, drawing and printing.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports

Namespace Global.DataDynamics.ActiveReports.Document

    Public Enum PageOrientation
        [Default]
        Portrait
        Landscape
    End Enum

    Public Enum PageItemKind
        Text
        CheckBox
        Shape
        Line
        Picture
    End Enum

    ''' <summary>One drawn element of a page; Bounds and line ends are in inches from the paper's top left.</summary>
    Public Class PageItem
        Public Kind As PageItemKind
        Public Name As String
        Public Text As String
        Public Lines() As String = New String() {}
        Public LineHeight As Single
        Public Bounds As RectangleF
        Public Font As Font
        Public ForeColor As Color = Color.Black
        Public BackColor As Color = Color.Transparent
        Public Alignment As TextAlignment
        Public Checked As Boolean
        Public CheckAlignment As ContentAlignment = ContentAlignment.MiddleLeft
        Public ShapeStyle As ShapeType
        Public LineColor As Color = Color.Black
        Public LineStyle As LineStyle = LineStyle.Solid
        Public LineWeight As Single = 1
        Public BorderStyle As LineStyle = LineStyle.Transparent
        Public BorderColor As Color = Color.Black
        Public X1, Y1, X2, Y2 As Single
        Public Image As Image
        Public SizeMode As SizeModes
        Public PictureAlignment As PictureAlignment
        Friend Summary As Integer

        Public Function Clone() As PageItem
            Return CType(MemberwiseClone(), PageItem)
        End Function

        Private Shared Function MakePen(ByVal c As Color, ByVal st As LineStyle, ByVal w As Single, ByVal s As Single) As Pen
            Dim p As New Pen(c, Math.Max(w, 1) * s / 96.0F)
            Select Case st
                Case LineStyle.Dash : p.DashStyle = DashStyle.Dash
                Case LineStyle.Dot : p.DashStyle = DashStyle.Dot
                Case LineStyle.DashDot : p.DashStyle = DashStyle.DashDot
                Case LineStyle.DashDotDot : p.DashStyle = DashStyle.DashDotDot
            End Select
            Return p
        End Function

        ''' <summary>Paints the item; ox/oy is where the paper's top left lies, s the device units per inch.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal ox As Single, ByVal oy As Single, ByVal s As Single)
            Dim r As New RectangleF(ox + Bounds.X * s, oy + Bounds.Y * s, Bounds.Width * s, Bounds.Height * s)
            If Kind <> PageItemKind.Line AndAlso BackColor.A > 0 Then
                Using b As New SolidBrush(BackColor)
                    If Kind = PageItemKind.Shape AndAlso ShapeStyle = ShapeType.Ellipse Then g.FillEllipse(b, r) Else g.FillRectangle(b, r)
                End Using
            End If
            Select Case Kind
                Case PageItemKind.Text
                    DrawLines(g, r, s)
                Case PageItemKind.CheckBox
                    Dim bs As Single = Math.Min(r.Height, 0.14F * s)
                    Dim right As Boolean = CheckAlignment.ToString.EndsWith("Right")
                    Dim bx As New RectangleF(If(right, r.Right - bs, r.X), r.Y + (r.Height - bs) / 2, bs, bs)
                    Using p As New Pen(ForeColor, Math.Max(1, s / 96))
                        g.DrawRectangle(p, bx.X, bx.Y, bx.Width, bx.Height)
                        If Checked Then
                            g.DrawLine(p, bx.X + bs * 0.2F, bx.Y + bs * 0.5F, bx.X + bs * 0.45F, bx.Bottom - bs * 0.2F)
                            g.DrawLine(p, bx.X + bs * 0.45F, bx.Bottom - bs * 0.2F, bx.Right - bs * 0.15F, bx.Y + bs * 0.15F)
                        End If
                    End Using
                    Dim tr As New RectangleF(If(right, r.X, bx.Right + 0.05F * s), r.Y, r.Width - bs - 0.05F * s, r.Height)
                    If tr.Width > 0 AndAlso Text <> "" Then
                        Using f As Font = ScaledFont(s), b As New SolidBrush(ForeColor), sf As New StringFormat
                            sf.LineAlignment = StringAlignment.Center
                            sf.Alignment = If(right, StringAlignment.Far, StringAlignment.Near)
                            g.DrawString(Text, f, b, tr, sf)
                        End Using
                    End If
                Case PageItemKind.Shape
                    If LineStyle <> LineStyle.Transparent Then
                        Using p As Pen = MakePen(LineColor, LineStyle, LineWeight, s)
                            Select Case ShapeStyle
                                Case ShapeType.Ellipse : g.DrawEllipse(p, r)
                                Case ShapeType.RoundRect
                                    Dim d As Single = Math.Min(Math.Min(r.Width, r.Height), 0.2F * s)
                                    If d <= 0 Then Exit Select
                                    Using gp As New GraphicsPath
                                        gp.AddArc(r.X, r.Y, d, d, 180, 90)
                                        gp.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                                        gp.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                                        gp.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                                        gp.CloseFigure()
                                        g.DrawPath(p, gp)
                                    End Using
                                Case Else : g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                            End Select
                        End Using
                    End If
                Case PageItemKind.Line
                    If LineStyle <> LineStyle.Transparent Then
                        Using p As Pen = MakePen(LineColor, LineStyle, LineWeight, s)
                            g.DrawLine(p, ox + X1 * s, oy + Y1 * s, ox + X2 * s, oy + Y2 * s)
                        End Using
                    End If
                Case PageItemKind.Picture
                    If Image IsNot Nothing Then DrawImage(g, r, s)
            End Select
            If BorderStyle <> LineStyle.Transparent AndAlso Kind <> PageItemKind.Line AndAlso Kind <> PageItemKind.Shape Then
                Using p As Pen = MakePen(BorderColor, BorderStyle, 1, s)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub

        Private Function ScaledFont(ByVal s As Single) As Font
            Dim f As Font = If(Font, New Font("Arial", 10.0F))
            Return New Font(f.FontFamily, Math.Max(f.SizeInPoints / 72.0F * s, 0.5F), f.Style, GraphicsUnit.World)
        End Function

        Private Sub DrawLines(ByVal g As Graphics, ByVal r As RectangleF, ByVal s As Single)
            If Lines Is Nothing OrElse Lines.Length = 0 Then Exit Sub
            Dim lh As Single = If(LineHeight > 0, LineHeight, 0.17F) * s
            Using f As Font = ScaledFont(s), b As New SolidBrush(ForeColor), sf As New StringFormat(StringFormat.GenericTypographic)
                sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap Or StringFormatFlags.MeasureTrailingSpaces
                Select Case Alignment
                    Case TextAlignment.Center : sf.Alignment = StringAlignment.Center
                    Case TextAlignment.Right : sf.Alignment = StringAlignment.Far
                End Select
                For i As Integer = 0 To Lines.Length - 1
                    g.DrawString(Lines(i), f, b, New RectangleF(r.X, r.Y + i * lh, r.Width, lh * 1.2F), sf)
                Next
            End Using
        End Sub

        Private Sub DrawImage(ByVal g As Graphics, ByVal r As RectangleF, ByVal s As Single)
            Dim iw As Single = Image.Width / Math.Max(Image.HorizontalResolution, 1) * s
            Dim ih As Single = Image.Height / Math.Max(Image.VerticalResolution, 1) * s
            Select Case SizeMode
                Case SizeModes.Stretch
                    g.DrawImage(Image, r)
                    Exit Sub
                Case SizeModes.Zoom
                    Dim k As Single = Math.Min(r.Width / iw, r.Height / ih)
                    iw *= k : ih *= k
            End Select
            Dim x As Single = r.X, y As Single = r.Y
            Select Case PictureAlignment
                Case PictureAlignment.Center : x = r.X + (r.Width - iw) / 2 : y = r.Y + (r.Height - ih) / 2
                Case PictureAlignment.TopRight : x = r.Right - iw
                Case PictureAlignment.BottomLeft : y = r.Bottom - ih
                Case PictureAlignment.BottomRight : x = r.Right - iw : y = r.Bottom - ih
            End Select
            Dim old As Region = g.Clip
            g.SetClip(r, CombineMode.Intersect)
            g.DrawImage(Image, x, y, iw, ih)
            g.Clip = old
        End Sub
    End Class

    Public Class Bookmark
        Public Property Label As String
        Public Property PageNumber As Integer
        Public Property Y As Single
        Public Sub New(ByVal label As String, ByVal pageNumber As Integer, ByVal y As Single)
            Me.Label = label
            Me.PageNumber = pageNumber
            Me.Y = y
        End Sub
        Public Overrides Function ToString() As String
            Return Label
        End Function
    End Class

    Public Class BookmarksCollection
        Inherits System.Collections.ObjectModel.Collection(Of Bookmark)
    End Class

    ''' <summary>One rendered page; Width and Height are in inches.</summary>
    Public Class Page
        Friend _doc As Document
        Public ReadOnly Property Width As Single
        Public ReadOnly Property Height As Single
        Public ReadOnly Property Items As New List(Of PageItem)
        Public Property Watermark As Image

        Public Sub New(ByVal width As Single, ByVal height As Single)
            Me.Width = width
            Me.Height = height
        End Sub

        Public ReadOnly Property PageNumber As Integer
            Get
                If _doc Is Nothing Then Return 0
                Return _doc.Pages.IndexOf(Me) + 1
            End Get
        End Property

        Public Sub AddBookmark(ByVal label As String, ByVal y As Single)
            If _doc IsNot Nothing Then _doc.Bookmarks.Add(New Bookmark(label, PageNumber, y))
        End Sub

        Public Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            Draw(g, CType(bounds, RectangleF))
        End Sub

        ''' <summary>Paints the page (white paper, watermark, items) scaled into bounds.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal bounds As RectangleF)
            Dim s As Single = Math.Min(bounds.Width / Width, bounds.Height / Height)
            g.FillRectangle(Brushes.White, bounds.X, bounds.Y, Width * s, Height * s)
            If Watermark IsNot Nothing Then
                Dim k As Single = Math.Min(Width * s / Watermark.Width, Height * s / Watermark.Height)
                Dim w As Single = Watermark.Width * k, h As Single = Watermark.Height * k
                g.DrawImage(Watermark, bounds.X + (Width * s - w) / 2, bounds.Y + (Height * s - h) / 2, w, h)
            End If
            For Each it As PageItem In Items
                it.Draw(g, bounds.X, bounds.Y, s)
            Next
        End Sub
    End Class

    Public Class PagesCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of Page)
        Private ReadOnly _doc As Document

        Friend Sub New(ByVal doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Page
            Get
                Return _list(index)
            End Get
        End Property

        Public Sub Add(ByVal page As Page)
            _list.Add(page)
            page._doc = _doc
        End Sub

        Public Sub Clear()
            _list.Clear()
        End Sub

        Public Function IndexOf(ByVal page As Page) As Integer
            Return _list.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator
        End Function
    End Class

    ''' <summary>The printer of a document: a PrintDocument that prints the document's pages.</summary>
    Public Class SystemPrinter
        Inherits PrintDocument
        Private ReadOnly _doc As Document
        Private _name As String = ""
        Private _next, _last As Integer

        Friend Sub New(ByVal doc As Document)
            _doc = doc
        End Sub

        Public Property PrinterName As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
                If _name <> "" Then PrinterSettings.PrinterName = _name
            End Set
        End Property

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            _next = 0
            _last = _doc.Pages.Count - 1
            If PrinterSettings.PrintRange = PrintRange.SomePages Then
                _next = Math.Max(0, PrinterSettings.FromPage - 1)
                _last = Math.Min(_last, PrinterSettings.ToPage - 1)
            End If
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnQueryPageSettings(ByVal e As QueryPageSettingsEventArgs)
            If _next <= _last Then e.PageSettings.Landscape = _doc.Pages(_next).Width > _doc.Pages(_next).Height
            MyBase.OnQueryPageSettings(e)
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If _next <= _last Then
                Dim pg As Page = _doc.Pages(_next)
                e.Graphics.PageUnit = GraphicsUnit.Point
                Dim b As New RectangleF(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F, pg.Width * 72, pg.Height * 72)
                pg.Draw(e.Graphics, b)
            End If
            _next += 1
            e.HasMorePages = _next <= _last
        End Sub
    End Class

    ''' <summary>The result of ActiveReport.Run: pages to view and print.</summary>
    Public Class Document
        Private _printer As SystemPrinter

        Public Property Name As String = "ARNet Document"
        Public ReadOnly Property Pages As PagesCollection
        Public ReadOnly Property Bookmarks As New BookmarksCollection

        Public Sub New()
            Pages = New PagesCollection(Me)
        End Sub

        Public ReadOnly Property Printer As SystemPrinter
            Get
                If _printer Is Nothing Then _printer = New SystemPrinter(Me)
                Return _printer
            End Get
        End Property

        ''' <summary>Looks for a control name or a text on the pages; page gets the zero-based page index.</summary>
        Public Function Find(ByVal text As String, ByRef page As Integer) As Boolean
            If String.IsNullOrEmpty(text) Then Return False
            For i As Integer = 0 To Pages.Count - 1
                For Each it As PageItem In Pages(i).Items
                    If String.Equals(it.Name, text, StringComparison.OrdinalIgnoreCase) OrElse (it.Text IsNot Nothing AndAlso it.Text.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0) Then
                        page = i
                        Return True
                    End If
                Next
            Next
            Return False
        End Function

        ''' <summary>Prints every page through Printer; with showPrintDialog the user picks printer and pages first.</summary>
        Public Function Print(Optional ByVal showPrintDialog As Boolean = True, Optional ByVal showPrintProgressDialog As Boolean = True, Optional ByVal usePrintingThread As Boolean = False) As Boolean
            ' usePrintingThread is ignored in this stub, so Printer.Print always runs on the
            ' calling thread, whereas ActiveReports prints on a separate thread when that argument
            ' is True.
            If Pages.Count = 0 Then Return False
            If Name <> "" Then Printer.DocumentName = Name
            If showPrintDialog Then
                Using dlg As New System.Windows.Forms.PrintDialog
                    dlg.Document = Printer
                    dlg.AllowSomePages = True
                    Printer.PrinterSettings.FromPage = 1
                    Printer.PrinterSettings.ToPage = Pages.Count
                    If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
                End Using
            End If
            If showPrintProgressDialog Then
                Printer.PrintController = New System.Windows.Forms.PrintControllerWithStatusDialog(New StandardPrintController)
            Else
                Printer.PrintController = New StandardPrintController
            End If
            Printer.Print()
            Return True
        End Function
    End Class

End Namespace
