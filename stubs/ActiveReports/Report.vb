' Stand-in for DataDynamics ActiveReports: the report object, its XML layout and the report run.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports

    Public Class SectionCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of Section)
        Private ReadOnly _report As ActiveReport

        Friend Sub New(ByVal report As ActiveReport)
            _report = report
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Section
            Get
                For Each s As Section In _list
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal section As Section)
            Insert(_list.Count, section)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal section As Section)
            _list.Insert(index, section)
            section._report = _report
        End Sub

        Public Sub Remove(ByVal section As Section)
            If _list.Remove(section) Then section._report = Nothing
        End Sub

        Public Sub Clear()
            For Each s As Section In _list.ToArray
                Remove(s)
            Next
        End Sub

        Public Function IndexOf(ByVal section As Section) As Integer
            Return _list.IndexOf(section)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray.GetEnumerator
        End Function
    End Class

    Public Class ReportStyle
        Public Property Name As String
        Public Property FontName As String = "Arial"
        Public Property FontSize As Single = 10.0F
        Public Property FontStyle As FontStyle = FontStyle.Regular
        Public Sub New(ByVal name As String, ByVal size As Single, ByVal style As FontStyle)
            Me.Name = name
            FontSize = size
            FontStyle = style
        End Sub
    End Class

    Public Class StyleSheet
        Implements IEnumerable
        Private ReadOnly _list As New List(Of ReportStyle)

        Public Sub New()
            _list.Add(New ReportStyle("Normal", 10.0F, FontStyle.Regular))
            _list.Add(New ReportStyle("Heading1", 16.0F, FontStyle.Bold))
            _list.Add(New ReportStyle("Heading2", 14.0F, FontStyle.Bold Or FontStyle.Italic))
            _list.Add(New ReportStyle("Heading3", 13.0F, FontStyle.Bold))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ReportStyle
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As ReportStyle
            Get
                Return _list.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator
        End Function
    End Class

    ''' <summary>Page margins in inches.</summary>
    Public Class PageMargins
        Public Property Left As Single = 1.0F
        Public Property Right As Single = 1.0F
        Public Property Top As Single = 1.0F
        Public Property Bottom As Single = 1.0F
    End Class

    ''' <summary>Paper, orientation and margins of a report; sizes in inches.</summary>
    Public Class ReportPageSettings
        Private _w As Single = 8.27F
        Private _h As Single = 11.69F
        Private _kind As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4

        Public Property Orientation As PageOrientation = PageOrientation.Default
        Public Property Margins As New PageMargins

        Public Property PaperKind As System.Drawing.Printing.PaperKind
            Get
                Return _kind
            End Get
            Set(ByVal value As System.Drawing.Printing.PaperKind)
                _kind = value
                Select Case value
                    Case System.Drawing.Printing.PaperKind.Letter : _w = 8.5F : _h = 11.0F
                    Case System.Drawing.Printing.PaperKind.Legal : _w = 8.5F : _h = 14.0F
                    Case System.Drawing.Printing.PaperKind.A5 : _w = 5.83F : _h = 8.27F
                    Case System.Drawing.Printing.PaperKind.A3 : _w = 11.69F : _h = 16.54F
                    Case System.Drawing.Printing.PaperKind.A4 : _w = 8.27F : _h = 11.69F
                End Select
            End Set
        End Property

        Public Property PaperWidth As Single
            Get
                Return _w
            End Get
            Set(ByVal value As Single)
                _w = value
                _kind = System.Drawing.Printing.PaperKind.Custom
            End Set
        End Property

        Public Property PaperHeight As Single
            Get
                Return _h
            End Get
            Set(ByVal value As Single)
                _h = value
                _kind = System.Drawing.Printing.PaperKind.Custom
            End Set
        End Property

        Friend Function PageSize() As SizeF
            If Orientation = PageOrientation.Landscape Then Return New SizeF(Math.Max(_w, _h), Math.Min(_w, _h))
            Return New SizeF(Math.Min(_w, _h), Math.Max(_w, _h))
        End Function
    End Class

    ''' <summary>A report: sections with controls, page settings, data source; Run() fills Document.</summary>
    Public Class ActiveReport
        Inherits System.ComponentModel.Component

        Public Enum ReportState
            ejReady
            ejRunning
            ejCompleted
        End Enum

        Private ReadOnly _sections As SectionCollection
        Private _pageSettings As New ReportPageSettings
        Private ReadOnly _doc As New Global.DataDynamics.ActiveReports.Document.Document
        Private _state As ReportState = ReportState.ejReady

        Public Property UserData As String = ""
        Public Property DataSource As Object
        Public Property PrintWidth As Single = 6.5F
        Public Property Watermark As Image
        Public Property IsDirty As Boolean
        Public ReadOnly Property StyleSheet As New StyleSheet

        Public Sub New()
            _sections = New SectionCollection(Me)
            _sections.Add(New PageHeader)
            _sections.Add(New Detail)
            _sections.Add(New PageFooter)
        End Sub

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return _sections
            End Get
        End Property

        Public ReadOnly Property PageSettings As ReportPageSettings
            Get
                Return _pageSettings
            End Get
        End Property

        Public ReadOnly Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return _doc
            End Get
        End Property

        Public ReadOnly Property State As ReportState
            Get
                Return _state
            End Get
        End Property

        ''' <summary>
        ''' Stop only sets the state here and does not interrupt a layout in progress, whereas
        ''' ActiveReports halts a report that is running.
        ''' </summary>
        Public Sub [Stop]()
            _state = ReportState.ejCompleted
        End Sub

#Region "Run"
        Public Sub Run()
            Run(False)
        End Sub

        Public Sub Run(ByVal syncDocument As Boolean)
            _state = ReportState.ejRunning
            Try
                ' Only the first data row is fetched, so the detail section is laid out once;
                ' ActiveReports instead repeats the detail section for every record of its data
                ' source.
                Dim engine As New ReportEngine(Me, FetchFirstRow())
                engine.Render(_doc)
            Finally
                _state = ReportState.ejCompleted
            End Try
        End Sub

        ''' <summary>
        ''' Only a DataTable or an OleDBDataSource is read in this stub, and any other DataSource
        ''' gives an empty row; ActiveReports also binds to other sources such as a DataView or a
        ''' list of objects.
        ''' </summary>
        Private Function FetchFirstRow() As IDictionary(Of String, Object)
            Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If TypeOf DataSource Is DataTable Then
                Dim dt As DataTable = DataSource
                If dt.Rows.Count > 0 Then
                    For Each col As DataColumn In dt.Columns
                        row(col.ColumnName) = dt.Rows(0)(col)
                    Next
                End If
                Return row
            End If
            Dim ds As DataSources.OleDBDataSource = TryCast(DataSource, DataSources.OleDBDataSource)
            If ds Is Nothing OrElse Trim(ds.SQL) = "" Then Return row
            Try
                Using con As New System.Data.OleDb.OleDbConnection(ds.ConnectionString)
                    con.Open()
                    Dim cmd As New System.Data.OleDb.OleDbCommand(ds.SQL, con)
                    Dim rd As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
                    Try
                        If rd.Read() Then
                            For i As Integer = 0 To rd.FieldCount - 1
                                row(rd.GetName(i)) = rd.GetValue(i)
                            Next
                        End If
                    Finally
                        rd.Close()
                    End Try
                End Using
            Catch ex As Exception
                Throw New ReportException(ex.Message & vbCrLf & ds.SQL, ex)
            End Try
            Return row
        End Function
#End Region

#Region "Layout"
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Public Sub SaveLayout(ByVal fileName As String)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                SaveLayout(fs)
            End Using
        End Sub

        ''' <summary>Writes the layout as UTF-16 XML with a byte order mark.</summary>
        Public Sub SaveLayout(ByVal stream As Stream)
            Dim x As New XmlDocument
            Dim root As XmlElement = x.CreateElement("ActiveReportsLayout")
            x.AppendChild(root)
            root.SetAttribute("Version", "2")
            root.SetAttribute("PrintWidth", PrintWidth.ToString("R", Inv))
            root.SetAttribute("UserData", If(UserData, ""))
            root.SetAttribute("DocumentName", If(_doc.Name, ""))
            Dim ps As XmlElement = x.CreateElement("PageSettings")
            ps.SetAttribute("Orientation", PageSettings.Orientation.ToString)
            ps.SetAttribute("PaperKind", PageSettings.PaperKind.ToString)
            ps.SetAttribute("PaperWidth", PageSettings.PaperWidth.ToString("R", Inv))
            ps.SetAttribute("PaperHeight", PageSettings.PaperHeight.ToString("R", Inv))
            WriteProps(PageSettings.Margins, ps, "Margin")
            root.AppendChild(ps)
            Dim ds As DataSources.OleDBDataSource = TryCast(DataSource, DataSources.OleDBDataSource)
            If ds IsNot Nothing Then
                Dim d As XmlElement = x.CreateElement("DataSource")
                d.SetAttribute("Type", "OLEDB")
                d.SetAttribute("ConnectionString", If(ds.ConnectionString, ""))
                d.SetAttribute("SQL", If(ds.SQL, ""))
                root.AppendChild(d)
            End If
            If Watermark IsNot Nothing Then
                root.AppendChild(x.CreateElement("Watermark")).InnerText = ImageToText(Watermark)
            End If
            For Each sec As Section In _sections
                Dim se As XmlElement = x.CreateElement("Section")
                se.SetAttribute("Type", sec.Type.ToString)
                WriteProps(sec, se, "")
                For Each c As ARControl In sec.Controls
                    Dim ce As XmlElement = x.CreateElement("Control")
                    ce.SetAttribute("Type", c.GetType.Name)
                    WriteProps(c, ce, "")
                    se.AppendChild(ce)
                Next
                root.AppendChild(se)
            Next
            Dim settings As New XmlWriterSettings
            settings.Encoding = New System.Text.UnicodeEncoding(False, True)
            settings.Indent = True
            settings.CloseOutput = False
            Using w As XmlWriter = XmlWriter.Create(stream, settings)
                x.Save(w)
            End Using
            IsDirty = False
        End Sub

        Public Sub LoadLayout(ByVal fileName As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                LoadLayout(fs)
            End Using
        End Sub

        ''' <summary>Reads a layout written by SaveLayout (UTF-16 or UTF-8); bytes after the root element are ignored.</summary>
        Public Sub LoadLayout(ByVal stream As Stream)
            Dim buf As New MemoryStream
            stream.CopyTo(buf)
            Dim b() As Byte = buf.ToArray
            Dim text As String
            If b.Length >= 2 AndAlso b(0) = &HFF AndAlso b(1) = &HFE Then
                text = System.Text.Encoding.Unicode.GetString(b, 2, b.Length - 2)
            ElseIf b.Length >= 3 AndAlso b(0) = &HEF AndAlso b(1) = &HBB AndAlso b(2) = &HBF Then
                text = System.Text.Encoding.UTF8.GetString(b, 3, b.Length - 3)
            ElseIf b.Length >= 2 AndAlso b(1) = 0 Then
                text = System.Text.Encoding.Unicode.GetString(b)
            Else
                text = System.Text.Encoding.UTF8.GetString(b)
            End If
            Dim i0 As Integer = text.IndexOf("<"c)
            Dim i1 As Integer = text.LastIndexOf(">"c)
            If i0 < 0 OrElse i1 < i0 Then
                If text.Trim(ChrW(0), ChrW(&HFEFF), ChrW(&HFFFD), " "c, vbCr, vbLf, vbTab) <> "" Then Throw New ReportException("Ungültiges Berichtslayout")
                ApplyLayout(Nothing)
                Return
            End If
            Dim x As New XmlDocument
            Try
                x.LoadXml(text.Substring(i0, i1 - i0 + 1))
            Catch ex As XmlException
                Throw New ReportException("Ungültiges Berichtslayout: " & ex.Message, ex)
            End Try
            If x.DocumentElement.Name <> "ActiveReportsLayout" Then Throw New ReportException("Ungültiges Berichtslayout")
            ApplyLayout(x.DocumentElement)
        End Sub

        Private Sub ApplyLayout(ByVal root As XmlElement)
            _sections.Clear()
            _pageSettings = New ReportPageSettings
            DataSource = Nothing
            Watermark = Nothing
            UserData = ""
            PrintWidth = 6.5F
            If root Is Nothing Then
                _sections.Add(New PageHeader)
                _sections.Add(New Detail)
                _sections.Add(New PageFooter)
                Return
            End If
            If root.HasAttribute("PrintWidth") Then PrintWidth = Single.Parse(root.GetAttribute("PrintWidth"), Inv)
            UserData = root.GetAttribute("UserData")
            If root.HasAttribute("DocumentName") Then _doc.Name = root.GetAttribute("DocumentName")
            For Each n As XmlNode In root.ChildNodes
                Dim e As XmlElement = TryCast(n, XmlElement)
                If e Is Nothing Then Continue For
                Select Case e.Name
                    Case "PageSettings"
                        If e.HasAttribute("PaperWidth") Then
                            _pageSettings.PaperWidth = Single.Parse(e.GetAttribute("PaperWidth"), Inv)
                            _pageSettings.PaperHeight = Single.Parse(e.GetAttribute("PaperHeight"), Inv)
                        End If
                        If e.HasAttribute("PaperKind") Then _pageSettings.PaperKind = [Enum].Parse(GetType(System.Drawing.Printing.PaperKind), e.GetAttribute("PaperKind"))
                        If e.HasAttribute("Orientation") Then _pageSettings.Orientation = [Enum].Parse(GetType(PageOrientation), e.GetAttribute("Orientation"))
                        ReadProps(_pageSettings.Margins, e, "Margin")
                    Case "DataSource"
                        Dim ds As New DataSources.OleDBDataSource
                        ds.ConnectionString = e.GetAttribute("ConnectionString")
                        ds.SQL = e.GetAttribute("SQL")
                        DataSource = ds
                    Case "Watermark"
                        Watermark = TextToImage(e.InnerText)
                    Case "Section"
                        Dim kind As SectionType = [Enum].Parse(GetType(SectionType), e.GetAttribute("Type"))
                        Dim sec As Section = Section.Create(kind)
                        ReadProps(sec, e, "")
                        For Each cn As XmlNode In e.ChildNodes
                            Dim ce As XmlElement = TryCast(cn, XmlElement)
                            If ce Is Nothing OrElse ce.Name <> "Control" Then Continue For
                            Dim t As Type = GetType(ARControl).Assembly.GetType("DataDynamics.ActiveReports." & ce.GetAttribute("Type"))
                            If t Is Nothing OrElse Not GetType(ARControl).IsAssignableFrom(t) Then Continue For
                            Dim c As ARControl = Activator.CreateInstance(t)
                            ReadProps(c, ce, "")
                            sec.Controls.Add(c)
                        Next
                        _sections.Add(sec)
                End Select
            Next
        End Sub

        Private Shared Function Persisted(ByVal obj As Object, ByVal p As PropertyInfo) As Boolean
            If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters.Length > 0 Then Return False
            If TypeOf obj Is ARControl Then Return CType(obj, ARControl).Persisted(p.Name)
            Return True
        End Function

        Private Shared Sub WriteProps(ByVal obj As Object, ByVal e As XmlElement, ByVal prefix As String)
            For Each p As PropertyInfo In obj.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not Persisted(obj, p) Then Continue For
                Dim v As Object = p.GetValue(obj, Nothing)
                If v Is Nothing Then Continue For
                If TypeOf v Is Border Then
                    e.SetAttribute(prefix & p.Name & "Style", CType(v, Border).Style.ToString)
                    e.SetAttribute(prefix & p.Name & "Color", ColorToText(CType(v, Border).Color))
                    Continue For
                End If
                Dim s As String = ValueToText(v)
                If s IsNot Nothing Then e.SetAttribute(prefix & p.Name, s)
            Next
        End Sub

        Private Shared Sub ReadProps(ByVal obj As Object, ByVal e As XmlElement, ByVal prefix As String)
            For Each p As PropertyInfo In obj.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not Persisted(obj, p) Then Continue For
                If p.PropertyType Is GetType(Border) Then
                    Dim b As New Border
                    If e.HasAttribute(prefix & p.Name & "Style") Then b.Style = [Enum].Parse(GetType(LineStyle), e.GetAttribute(prefix & p.Name & "Style"))
                    If e.HasAttribute(prefix & p.Name & "Color") Then b.Color = TextToColor(e.GetAttribute(prefix & p.Name & "Color"))
                    p.SetValue(obj, b, Nothing)
                    Continue For
                End If
                If Not e.HasAttribute(prefix & p.Name) Then Continue For
                Dim v As Object = TextToValue(e.GetAttribute(prefix & p.Name), p.PropertyType)
                If v IsNot Nothing OrElse Not p.PropertyType.IsValueType Then p.SetValue(obj, v, Nothing)
            Next
        End Sub

        Private Shared Function ValueToText(ByVal v As Object) As String
            If TypeOf v Is String Then Return v
            If TypeOf v Is Single Then Return CType(v, Single).ToString("R", Inv)
            If TypeOf v Is Double Then Return CType(v, Double).ToString("R", Inv)
            If TypeOf v Is Boolean OrElse TypeOf v Is Integer OrElse TypeOf v Is [Enum] Then Return Convert.ToString(v, Inv)
            If TypeOf v Is Color Then Return ColorToText(v)
            If TypeOf v Is Font Then
                Dim f As Font = v
                Return If(f.OriginalFontName, f.Name) & ";" & f.SizeInPoints.ToString("R", Inv) & ";" & CInt(f.Style).ToString(Inv)
            End If
            If TypeOf v Is Image Then Return ImageToText(v)
            Return Nothing
        End Function

        Private Shared Function TextToValue(ByVal s As String, ByVal t As Type) As Object
            If t Is GetType(String) Then Return s
            If t Is GetType(Object) Then Return If(s = "", Nothing, s)
            If t Is GetType(Single) Then Return Single.Parse(s, Inv)
            If t Is GetType(Double) Then Return Double.Parse(s, Inv)
            If t Is GetType(Integer) Then Return Integer.Parse(s, Inv)
            If t Is GetType(Boolean) Then Return Boolean.Parse(s)
            If t.IsEnum Then Return [Enum].Parse(t, s)
            If t Is GetType(Color) Then Return TextToColor(s)
            If t Is GetType(Font) Then
                Dim a() As String = s.Split(";"c)
                Return New Font(a(0), Single.Parse(a(1), Inv), CType(Integer.Parse(a(2), Inv), FontStyle), GraphicsUnit.Point)
            End If
            If t Is GetType(Image) Then Return TextToImage(s)
            Return Nothing
        End Function

        Private Shared Function ColorToText(ByVal c As Color) As String
            If c.IsNamedColor Then Return c.Name
            Return "#" & c.ToArgb.ToString("X8")
        End Function

        Private Shared Function TextToColor(ByVal s As String) As Color
            If s.StartsWith("#") Then Return Color.FromArgb(Integer.Parse(s.Substring(1), NumberStyles.HexNumber))
            Return Color.FromName(s)
        End Function

        Private Shared Function ImageToText(ByVal img As Image) As String
            Using ms As New MemoryStream
                img.Save(ms, Imaging.ImageFormat.Png)
                Return Convert.ToBase64String(ms.ToArray)
            End Using
        End Function

        Private Shared Function TextToImage(ByVal s As String) As Image
            If s = "" Then Return Nothing
            Return New Bitmap(New MemoryStream(Convert.FromBase64String(s)))
        End Function
#End Region
    End Class

    ''' <summary>Lays the sections out on pages: grows text boxes, splits long text across pages, repeats page header and footer.</summary>
    Friend Class ReportEngine
        Private Class Piece
            Public Item As PageItem
            Public Top, Height As Single
            Public Lines As New List(Of String)
            Public LineHeight As Single
        End Class

        Private ReadOnly _rpt As ActiveReport
        Private ReadOnly _row As IDictionary(Of String, Object)
        Private ReadOnly _g As Graphics
        Private ReadOnly _bmp As New Bitmap(1, 1)
        Private _pages As New List(Of Page)
        Private _page As Page
        Private _y, _limit, _pageW, _pageH As Single

        Public Sub New(ByVal rpt As ActiveReport, ByVal row As IDictionary(Of String, Object))
            _rpt = rpt
            _row = row
            _g = Graphics.FromImage(_bmp)
            _g.PageUnit = GraphicsUnit.Pixel
        End Sub

        Public Sub Render(ByVal doc As Global.DataDynamics.ActiveReports.Document.Document)
            Dim size As SizeF = _rpt.PageSettings.PageSize
            _pageW = size.Width
            _pageH = size.Height
            Dim m As PageMargins = _rpt.PageSettings.Margins
            Dim footer As Section = Nothing, header As Section = Nothing
            For Each s As Section In _rpt.Sections
                If s.Type = SectionType.PageFooter AndAlso s.Visible Then footer = s
                If s.Type = SectionType.PageHeader AndAlso s.Visible Then header = s
            Next
            Dim footerH As Single = If(footer Is Nothing, 0, footer.Height)
            _limit = _pageH - m.Bottom - footerH
            NewPage(header)
            For Each s As Section In _rpt.Sections
                If Not s.Visible OrElse s.Type = SectionType.PageHeader OrElse s.Type = SectionType.PageFooter Then Continue For
                Dim chunks As List(Of List(Of Piece)) = Nothing
                Dim h As Single = Measure(s, chunks)
                For i As Integer = 0 To chunks.Count - 1
                    If i > 0 Then NewPage(header)
                    Flow(chunks(i), If(i = chunks.Count - 1, h, 0), header)
                Next
            Next
            For Each p As Page In _pages
                If footer IsNot Nothing Then
                    _page = p
                    Dim chunks As List(Of List(Of Piece)) = Nothing
                    Measure(footer, chunks)
                    For Each pc As Piece In chunks(0)
                        Place(pc, _pageH - m.Bottom - footerH)
                    Next
                End If
            Next
            doc.Pages.Clear()
            doc.Bookmarks.Clear()
            For i As Integer = 0 To _pages.Count - 1
                For Each it As PageItem In _pages(i).Items
                    If it.Summary = 0 Then Continue For
                    it.Text = CStr(If(it.Summary = 1, i + 1, _pages.Count))
                    it.Lines = New String() {it.Text}
                Next
                _pages(i).Watermark = _rpt.Watermark
                doc.Pages.Add(_pages(i))
            Next
            _g.Dispose()
            _bmp.Dispose()
        End Sub

        Private Sub NewPage(ByVal header As Section)
            _page = New Page(_pageW, _pageH)
            _pages.Add(_page)
            _y = _rpt.PageSettings.Margins.Top
            If header IsNot Nothing Then
                Dim chunks As List(Of List(Of Piece)) = Nothing
                Dim h As Single = Measure(header, chunks)
                For Each pc As Piece In chunks(0)
                    Place(pc, _y)
                Next
                _y += h
            End If
        End Sub

        Private Sub Place(ByVal pc As Piece, ByVal origin As Single)
            Dim it As PageItem = pc.Item.Clone
            it.Lines = pc.Lines.ToArray
            it.LineHeight = pc.LineHeight
            it.Bounds = New RectangleF(it.Bounds.X + _rpt.PageSettings.Margins.Left, origin + pc.Top, it.Bounds.Width, pc.Height)
            If it.Kind = PageItemKind.Line Then
                Dim dy As Single = origin + pc.Top - Math.Min(it.Y1, it.Y2)
                it.Y1 += dy : it.Y2 += dy
                it.X1 += _rpt.PageSettings.Margins.Left : it.X2 += _rpt.PageSettings.Margins.Left
            End If
            _page.Items.Add(it)
        End Sub

        ''' <summary>Places one chunk of a section from the current position, breaking pages where it does not fit.</summary>
        Private Sub Flow(ByVal pieces As List(Of Piece), ByVal minHeight As Single, ByVal header As Section)
            Do
                Dim room As Single = _limit - _y
                Dim fresh As Boolean = _page.Items.Count = 0 OrElse _y <= _rpt.PageSettings.Margins.Top + If(header Is Nothing, 0, header.Height) + 0.001F
                Dim bottom As Single = minHeight
                For Each pc As Piece In pieces
                    bottom = Math.Max(bottom, pc.Top + pc.Height)
                Next
                If bottom <= room + 0.0001F Then
                    For Each pc As Piece In pieces
                        Place(pc, _y)
                    Next
                    _y += bottom
                    Exit Do
                End If
                Dim rest As New List(Of Piece)
                Dim placed As Boolean = False
                For Each pc As Piece In pieces
                    If pc.Top + pc.Height <= room + 0.0001F Then
                        Place(pc, _y) : placed = True
                    ElseIf pc.Top >= room Then
                        pc.Top -= room : rest.Add(pc)
                    ElseIf pc.Lines.Count > 1 AndAlso pc.LineHeight > 0 Then
                        Dim n As Integer = CInt(Math.Floor((room - pc.Top) / pc.LineHeight + 0.0001))
                        If n <= 0 AndAlso fresh AndAlso pc.Top <= 0.0001F Then n = 1
                        If n > 0 Then
                            Dim head As New Piece With {.Item = pc.Item, .Top = pc.Top, .Height = n * pc.LineHeight, .LineHeight = pc.LineHeight}
                            head.Lines.AddRange(pc.Lines.GetRange(0, n))
                            Place(head, _y) : placed = True
                            pc.Lines.RemoveRange(0, n)
                            pc.Height = Math.Max(pc.Lines.Count * pc.LineHeight, 0.01F)
                            pc.Top = 0
                        Else
                            pc.Top = 0
                        End If
                        rest.Add(pc)
                    ElseIf fresh AndAlso Not placed AndAlso pc.Top <= 0.0001F Then
                        Place(pc, _y) : placed = True
                    Else
                        pc.Top = 0 : rest.Add(pc)
                    End If
                Next
                If rest.Count = 0 Then Exit Do
                If Not placed AndAlso fresh Then
                    Place(rest(0), _y)
                    rest.RemoveAt(0)
                End If
                minHeight = Math.Max(0, minHeight - room)
                NewPage(header)
                pieces = rest
            Loop
        End Sub

        ''' <summary>Turns the controls of a section into pieces (split at page breaks) and returns the section height.</summary>
        Private Function Measure(ByVal sec As Section, ByRef chunks As List(Of List(Of Piece))) As Single
            Dim list As New List(Of Piece)
            Dim breaks As New List(Of Single)
            Dim growth As New List(Of Single)
            For Each c As ARControl In sec.Controls
                If TypeOf c Is PageBreak Then
                    breaks.Add(c.Top)
                    Continue For
                End If
                If Not c.Visible Then Continue For
                Dim pc As Piece = MakePiece(c)
                list.Add(pc)
            Next
            list.Sort(Function(a, b) a.Top.CompareTo(b.Top))
            Dim origBottom As New List(Of Single)
            For Each pc As Piece In list
                origBottom.Add(pc.Item.Bounds.Y + pc.Item.Bounds.Height)
                growth.Add(pc.Height - pc.Item.Bounds.Height)
            Next
            Dim shift(list.Count - 1) As Single
            Dim maxBottom As Single = 0
            For i As Integer = 0 To list.Count - 1
                For j As Integer = 0 To i - 1
                    If origBottom(j) <= list(i).Top + 0.0001F Then shift(i) = Math.Max(shift(i), shift(j) + Math.Max(0, growth(j)))
                Next
                list(i).Top += shift(i)
                maxBottom = Math.Max(maxBottom, list(i).Top + list(i).Height)
            Next
            Dim h As Single = sec.Height
            If sec.CanGrow Then h = Math.Max(h, maxBottom)
            If sec.CanShrink Then h = Math.Min(h, maxBottom)
            breaks.Sort()
            chunks = New List(Of List(Of Piece))
            Dim cut As Single = 0
            For Each b As Single In breaks
                chunks.Add(TakeAbove(list, b, cut))
                cut = b
            Next
            chunks.Add(TakeAbove(list, Single.MaxValue, cut))
            Return Math.Max(0, h - cut)
        End Function

        Private Shared Function TakeAbove(ByVal list As List(Of Piece), ByVal limit As Single, ByVal cut As Single) As List(Of Piece)
            Dim r As New List(Of Piece)
            For Each pc As Piece In list.ToArray
                If pc.Top < limit Then
                    pc.Top -= cut
                    r.Add(pc)
                    list.Remove(pc)
                End If
            Next
            Return r
        End Function

        Private Function MakePiece(ByVal c As ARControl) As Piece
            Dim it As New PageItem
            it.Name = c.Name
            it.Bounds = New RectangleF(c.Left, c.Top, c.Width, c.Height)
            it.BackColor = c.BackColor
            If c.Border IsNot Nothing Then
                it.BorderStyle = c.Border.Style
                it.BorderColor = c.Border.Color
            End If
            Dim pc As New Piece With {.Item = it, .Top = c.Top, .Height = c.Height}
            Dim grow As Boolean = False, shrink As Boolean = False
            Dim text As String = Nothing
            Select Case True
                Case TypeOf c Is TextBox
                    Dim t As TextBox = c
                    it.Kind = PageItemKind.Text
                    text = t.Text
                    If t.DataField <> "" AndAlso _row.ContainsKey(t.DataField) Then text = FormatValue(_row(t.DataField), t.OutputFormat)
                    ' Of the summary settings, only PageCount is honoured here, as page number
                    ' when running and as total pages otherwise; ActiveReports also computes sums,
                    ' counts and other aggregates over the data.
                    If t.SummaryType = SummaryType.PageCount Then it.Summary = If(t.SummaryRunning = SummaryRunning.None, 2, 1)
                    SetText(it, t.Font, t.ForeColor, t.Alignment)
                    grow = t.CanGrow
                    shrink = t.CanShrink
                Case TypeOf c Is Label
                    Dim l As Label = c
                    it.Kind = PageItemKind.Text
                    text = l.Text
                    If l.DataField <> "" AndAlso _row.ContainsKey(l.DataField) Then text = FormatValue(_row(l.DataField), "")
                    SetText(it, l.Font, l.ForeColor, l.Alignment)
                Case TypeOf c Is CheckBox
                    Dim k As CheckBox = c
                    it.Kind = PageItemKind.CheckBox
                    it.Text = k.Text
                    it.Checked = k.Checked
                    If k.DataField <> "" AndAlso _row.ContainsKey(k.DataField) AndAlso Not IsDBNull(_row(k.DataField)) Then it.Checked = CBool(_row(k.DataField))
                    it.CheckAlignment = k.CheckAlignment
                    SetText(it, k.Font, k.ForeColor, TextAlignment.Left)
                Case TypeOf c Is Shape
                    Dim s As Shape = c
                    it.Kind = PageItemKind.Shape
                    it.ShapeStyle = s.Style
                    SetLine(it, s.LineColor, s.LineStyle, s.LineWeight)
                Case TypeOf c Is Line
                    Dim l As Line = c
                    it.Kind = PageItemKind.Line
                    it.X1 = l.X1 : it.Y1 = l.Y1 : it.X2 = l.X2 : it.Y2 = l.Y2
                    SetLine(it, l.LineColor, l.LineStyle, l.LineWeight)
                Case TypeOf c Is Picture
                    Dim p As Picture = c
                    it.Kind = PageItemKind.Picture
                    it.Image = p.Image
                    it.SizeMode = p.SizeMode
                    it.PictureAlignment = p.PictureAlignment
                    If p.LineStyle <> LineStyle.Transparent Then
                        it.BorderStyle = p.LineStyle
                        it.BorderColor = p.LineColor
                    End If
            End Select
            If it.Kind = PageItemKind.Text Then
                it.Text = If(text, "")
                pc.LineHeight = it.Font.GetHeight(_g) / _g.DpiY
                pc.Lines.AddRange(Wrap(it.Text, it.Font, c.Width))
                Dim need As Single = pc.Lines.Count * pc.LineHeight
                If grow AndAlso need > pc.Height Then pc.Height = need
                If shrink AndAlso need < pc.Height Then pc.Height = need
                If Not grow Then
                    Dim fit As Integer = Math.Max(1, CInt(Math.Floor(pc.Height / pc.LineHeight + 0.0001)))
                    If pc.Lines.Count > fit Then pc.Lines.RemoveRange(fit, pc.Lines.Count - fit)
                End If
            End If
            Return pc
        End Function

        Private Shared Sub SetText(ByVal it As PageItem, ByVal f As Font, ByVal fore As Color, ByVal al As TextAlignment)
            it.Font = If(f, New Font("Arial", 10.0F))
            it.ForeColor = fore
            it.Alignment = al
        End Sub

        Private Shared Sub SetLine(ByVal it As PageItem, ByVal col As Color, ByVal st As LineStyle, ByVal w As Single)
            it.LineColor = col
            it.LineStyle = st
            it.LineWeight = w
        End Sub

        Private Shared Function FormatValue(ByVal v As Object, ByVal fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If fmt <> "" Then Return Format(v, fmt)
            If TypeOf v Is Date AndAlso CDate(v).TimeOfDay = TimeSpan.Zero Then Return CDate(v).ToShortDateString
            Return v.ToString
        End Function

        ''' <summary>Breaks text into lines that fit the width (inches) in the given font.</summary>
        Private Function Wrap(ByVal text As String, ByVal f As Font, ByVal width As Single) As List(Of String)
            Dim lines As New List(Of String)
            width *= _g.DpiX
            Dim sf As StringFormat = StringFormat.GenericTypographic
            For Each para As String In text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)
                Dim cur As String = ""
                For Each word As String In para.Split(" "c)
                    Dim cand As String = If(cur = "", word, cur & " " & word)
                    If cur = "" OrElse _g.MeasureString(cand, f, New PointF(0, 0), sf).Width <= width Then
                        cur = cand
                    Else
                        lines.Add(cur)
                        cur = word
                    End If
                    Do While cur.Length > 1 AndAlso _g.MeasureString(cur, f, New PointF(0, 0), sf).Width > width
                        Dim n As Integer = cur.Length - 1
                        Do While n > 1 AndAlso _g.MeasureString(cur.Substring(0, n), f, New PointF(0, 0), sf).Width > width
                            n -= 1
                        Loop
                        lines.Add(cur.Substring(0, n))
                        cur = cur.Substring(n)
                    Loop
                Next
                lines.Add(cur)
            Next
            Return lines
        End Function
    End Class

End Namespace
