' Stand-in for DataDynamics ActiveReports: report controls, sections, data source and enums.
Imports System.Collections.Generic
Imports System.Drawing

Namespace Global.DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    Public Enum SummaryType
        None
        GrandTotal
        SubTotal
        PageCount
        PageTotal
    End Enum

    Public Enum SizeModes
        Clip
        Stretch
        Zoom
    End Enum

    Public Enum PictureAlignment
        TopLeft
        TopRight
        Center
        BottomLeft
        BottomRight
    End Enum

    Public Enum LineStyle
        Transparent
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Enum ShapeType
        Rectangle
        RoundRect
        Ellipse
    End Enum

    Public Enum TextAlignment
        Left
        Center
        Right
        Justify
    End Enum

    Public Enum SectionType
        ReportHeader
        PageHeader
        GroupHeader
        Detail
        GroupFooter
        PageFooter
        ReportFooter
    End Enum

    Public Class ReportException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>
    ''' ActiveReports borders have a style and a color for each side; this stub keeps one Style and
    ''' one Color for the whole border.
    ''' </summary>
    Public Class Border
        Public Property Style As LineStyle = LineStyle.Transparent
        Public Property Color As System.Drawing.Color = System.Drawing.Color.Black
        Public Overrides Function ToString() As String
            Return Style.ToString
        End Function
    End Class

    ''' <summary>Base of every report control; positions and sizes are in inches.</summary>
    Public MustInherit Class ARControl
        Private _left, _top As Single
        Private _width As Single = 1.0F
        Private _height As Single = 0.2F
        Friend _parent As Section

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property DataField As String
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Transparent
        Public Property Border As New Border

        Public Overridable Property Left As Single
            Get
                Return _left
            End Get
            Set(ByVal value As Single)
                _left = value
            End Set
        End Property
        Public Overridable Property Top As Single
            Get
                Return _top
            End Get
            Set(ByVal value As Single)
                _top = value
            End Set
        End Property
        Public Overridable Property Width As Single
            Get
                Return _width
            End Get
            Set(ByVal value As Single)
                _width = value
            End Set
        End Property
        Public Overridable Property Height As Single
            Get
                Return _height
            End Get
            Set(ByVal value As Single)
                _height = value
            End Set
        End Property

        Public Property Location As PointF
            Get
                Return New PointF(Left, Top)
            End Get
            Set(ByVal value As PointF)
                Left = value.X
                Top = value.Y
            End Set
        End Property
        Public Property Size As SizeF
            Get
                Return New SizeF(Width, Height)
            End Get
            Set(ByVal value As SizeF)
                Width = value.Width
                Height = value.Height
            End Set
        End Property

        Public ReadOnly Property Parent As Section
            Get
                Return _parent
            End Get
        End Property

        Public Function GetBounds() As RectangleF
            Return New RectangleF(Left, Top, Width, Height)
        End Function

        Public Sub SendToBack()
            If _parent IsNot Nothing Then _parent.Controls.Insert(0, Me)
        End Sub

        Public Sub BringToFront()
            If _parent IsNot Nothing Then _parent.Controls.Add(Me)
        End Sub

        Friend Overridable Function Persisted(ByVal prop As String) As Boolean
            Return prop <> "Location" AndAlso prop <> "Size" AndAlso prop <> "Parent"
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Arial", 10.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property ClassName As String = "Normal"
        Public Property Style As String = ""
        Public Property Alignment As TextAlignment = TextAlignment.Left
        Public Property OutputFormat As String = ""
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property Multiline As Boolean = True
        Public Property SummaryRunning As SummaryRunning = SummaryRunning.None
        Public Property SummaryType As SummaryType = SummaryType.None
    End Class

    Public Class Label
        Inherits ARControl
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Arial", 10.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property ClassName As String = "Normal"
        Public Property Style As String = ""
        Public Property Alignment As TextAlignment = TextAlignment.Left
    End Class

    Public Class CheckBox
        Inherits ARControl
        Public Property Text As String = ""
        Public Property Checked As Boolean
        Public Property CheckAlignment As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Font As Font = New Font("Arial", 10.0F)
        Public Property ForeColor As Color = Color.Black
        Public Property ClassName As String = "Normal"
        Public Property Style As String = ""
    End Class

    Public Class Picture
        Inherits ARControl
        Public Property Image As Image
        Public Property SizeMode As SizeModes = SizeModes.Clip
        Public Property PictureAlignment As PictureAlignment = PictureAlignment.TopLeft
        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As LineStyle = LineStyle.Transparent
        Public Property LineWeight As Single = 1.0F
    End Class

    Public Class Shape
        Inherits ARControl
        Public Property Style As ShapeType = ShapeType.Rectangle
        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As LineStyle = LineStyle.Solid
        Public Property LineWeight As Single = 1.0F
    End Class

    Public Class PageBreak
        Inherits ARControl
        Public Sub New()
            Height = 0
        End Sub
    End Class

    ''' <summary>A line from (X1, Y1) to (X2, Y2); Left/Top/Width/Height are its bounding box.</summary>
    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single = 1.0F
        Public Property Y2 As Single
        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As LineStyle = LineStyle.Solid
        Public Property LineWeight As Single = 1.0F

        Public Overrides Property Left As Single
            Get
                Return Math.Min(X1, X2)
            End Get
            Set(ByVal value As Single)
                Dim d As Single = value - Left
                X1 += d
                X2 += d
            End Set
        End Property
        Public Overrides Property Top As Single
            Get
                Return Math.Min(Y1, Y2)
            End Get
            Set(ByVal value As Single)
                Dim d As Single = value - Top
                Y1 += d
                Y2 += d
            End Set
        End Property
        Public Overrides Property Width As Single
            Get
                Return Math.Abs(X2 - X1)
            End Get
            Set(ByVal value As Single)
                If X2 >= X1 Then X2 = X1 + value Else X1 = X2 + value
            End Set
        End Property
        Public Overrides Property Height As Single
            Get
                Return Math.Abs(Y2 - Y1)
            End Get
            Set(ByVal value As Single)
                If Y2 >= Y1 Then Y2 = Y1 + value Else Y1 = Y2 + value
            End Set
        End Property

        Friend Overrides Function Persisted(ByVal prop As String) As Boolean
            Select Case prop
                Case "Left", "Top", "Width", "Height"
                    Return False
            End Select
            Return MyBase.Persisted(prop)
        End Function
    End Class

    ''' <summary>The controls of one section, in drawing order.</summary>
    Public Class ControlCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of ARControl)
        Friend _owner As Section

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ARControl
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As ARControl
            Get
                For Each c As ARControl In _list
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Function Add(ByVal control As ARControl) As Integer
            Insert(_list.Count, control)
            Return _list.Count - 1
        End Function

        Public Sub AddRange(ByVal controls() As ARControl)
            For Each c As ARControl In controls
                Add(c)
            Next
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal control As ARControl)
            If control Is Nothing Then Throw New ArgumentNullException("control")
            _list.Remove(control)
            _list.Insert(Math.Min(index, _list.Count), control)
            control._parent = _owner
        End Sub

        Public Sub Remove(ByVal control As ARControl)
            If control Is Nothing Then Exit Sub
            If _list.Remove(control) AndAlso control._parent Is _owner Then control._parent = Nothing
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Remove(_list(index))
        End Sub

        Public Sub Clear()
            For Each c As ARControl In _list.ToArray
                Remove(c)
            Next
        End Sub

        Public Function Contains(ByVal control As ARControl) As Boolean
            Return _list.Contains(control)
        End Function

        Public Function IndexOf(ByVal control As ARControl) As Integer
            Return _list.IndexOf(control)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray.GetEnumerator
        End Function
    End Class

    ''' <summary>Base of the report sections; Height is in inches.</summary>
    Public MustInherit Class Section
        Private ReadOnly _controls As New ControlCollection
        Friend _report As ActiveReport

        Protected Sub New(ByVal name As String, ByVal height As Single)
            _controls._owner = Me
            Me.Name = name
            Me.Height = height
        End Sub

        Public MustOverride ReadOnly Property Type As SectionType
        Public Property Name As String
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property BackColor As Color = Color.Transparent

        Public ReadOnly Property Controls As ControlCollection
            Get
                Return _controls
            End Get
        End Property

        Public ReadOnly Property Report As ActiveReport
            Get
                Return _report
            End Get
        End Property

        Public Shared Function Create(ByVal kind As SectionType, Optional ByVal name As String = Nothing) As Section
            Dim s As Section
            Select Case kind
                Case SectionType.ReportHeader : s = New ReportHeader
                Case SectionType.PageHeader : s = New PageHeader
                Case SectionType.GroupHeader : s = New GroupHeader
                Case SectionType.GroupFooter : s = New GroupFooter
                Case SectionType.PageFooter : s = New PageFooter
                Case SectionType.ReportFooter : s = New ReportFooter
                Case Else : s = New Detail
            End Select
            If name <> "" Then s.Name = name
            Return s
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class ReportHeader
        Inherits Section
        Public Sub New()
            MyBase.New("ReportHeader", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.ReportHeader
            End Get
        End Property
    End Class

    Public Class PageHeader
        Inherits Section
        Public Sub New()
            MyBase.New("PageHeader", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.PageHeader
            End Get
        End Property
    End Class

    Public Class GroupHeader
        Inherits Section
        Public Sub New()
            MyBase.New("GroupHeader", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.GroupHeader
            End Get
        End Property
    End Class

    Public Class Detail
        Inherits Section
        Public Sub New()
            MyBase.New("Detail", 2.0F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.Detail
            End Get
        End Property
    End Class

    Public Class GroupFooter
        Inherits Section
        Public Sub New()
            MyBase.New("GroupFooter", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.GroupFooter
            End Get
        End Property
    End Class

    Public Class PageFooter
        Inherits Section
        Public Sub New()
            MyBase.New("PageFooter", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.PageFooter
            End Get
        End Property
    End Class

    Public Class ReportFooter
        Inherits Section
        Public Sub New()
            MyBase.New("ReportFooter", 0.25F)
        End Sub
        Public Overrides ReadOnly Property Type As SectionType
            Get
                Return SectionType.ReportFooter
            End Get
        End Property
    End Class

End Namespace

Namespace Global.DataDynamics.ActiveReports.DataSources

    ''' <summary>Report data from an OLE DB query: ConnectionString plus SQL.</summary>
    Public Class OleDBDataSource
        ''' <summary>
        ''' This stub only holds the connection string and the SQL text and never opens a connection
        ''' or runs the query, unlike the library's data source, which fetches the rows when the
        ''' report runs.
        ''' </summary>
        Public Property ConnectionString As String = ""
        Public Property SQL As String = ""
    End Class

End Namespace
