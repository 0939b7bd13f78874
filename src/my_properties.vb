Imports System.ComponentModel

''' <summary>
''' Gathers the editable settings of an ActiveReports report control for a property grid: text,
''' size, colours, font, summary settings, checkbox alignment, picture settings and line settings.
''' Each property stores and returns its value unchanged, except LineWeight and Width, which convert
''' between the stored and the exposed numeric type. Category groups the properties in the grid.
''' </summary>
<DefaultProperty("Title")> _
Public Class my_properties
    Private _Text As String
    ''' <summary>
    ''' Stored as Integer but exposed as Short through Width, so it always holds a value from
    ''' -32,768 to 32,767.
    ''' </summary>
    Private _Width As Integer
    Private _Height As Integer
    Private _Font As System.Drawing.Font
    Private _ForeColor As System.Drawing.Color
    Private _BackColor As System.Drawing.Color
    Private _SummaryRunning As DataDynamics.ActiveReports.SummaryRunning
    Private _SummaryType As DataDynamics.ActiveReports.SummaryType
    Private _CheckAlignment As System.Drawing.ContentAlignment
    Private _Image As System.Drawing.Image
    Private _SizeMode As DataDynamics.ActiveReports.SizeModes
    Private _PictureAlignment As DataDynamics.ActiveReports.PictureAlignment
    Private _LineStyle As DataDynamics.ActiveReports.LineStyle
    Private _LineColor As System.Drawing.Color
    ''' <summary>
    ''' Stored as Single but exposed as Long through LineWeight, so only whole values pass through
    ''' the property.
    ''' </summary>
    Private _LineWeight As Single

    <DefaultValue(""), [ReadOnly](False), Browsable(True), Description("Linie Stil"), Bindable(False), DesignOnly(False), Category("Grafik")> _
    Public Property LineStyle() As DataDynamics.ActiveReports.LineStyle
        Get
            Return _LineStyle
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.LineStyle)
            _LineStyle = Value
        End Set
    End Property

    <Browsable(True), Bindable(False), [ReadOnly](False), Category("Grafik"), DesignOnly(False), DefaultValue(""), Description("Linie Art")> _
    Public Property LineWeight() As Long
        Get
            ' Only the setter writes _LineWeight, always from a whole Long, so converting back
            ' never drops a fraction.
            Return CLng(_LineWeight)
        End Get
        Set(ByVal Value As Long)
            ' Long widens to Single, and large values lose precision: for example, 16,777,217 is
            ' stored as 16,777,216.
            _LineWeight = Value
        End Set
    End Property

    <[ReadOnly](False), DefaultValue(""), Category("Grafik"), DesignOnly(False), Description("Linie Farbe"), Bindable(False), Browsable(True)> _
    Public Property LineColor() As System.Drawing.Color
        Get
            Return _LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _LineColor = Value
        End Set
    End Property

    <Category("Allgemein"), Description("Text Inhalt"), DesignOnly(False), DefaultValue(""), Bindable(False), [ReadOnly](False), Browsable(True)> _
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid together with SummaryType and Font, so only code reads or
    ''' writes these settings.
    ''' </summary>
    <Bindable(False), Category("Allgemein"), DesignOnly(False), Description("Seitenzahl"), DefaultValue(""), [ReadOnly](False), Browsable(False)> _
    Public Property SummaryRunning() As DataDynamics.ActiveReports.SummaryRunning
        Get
            Return _SummaryRunning
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.SummaryRunning)
            _SummaryRunning = Value
        End Set
    End Property

    <Description("Seitenzahl stil"), DesignOnly(False), [ReadOnly](False), Category("Allgemein"), DefaultValue(""), Bindable(False), Browsable(False)> _
    Public Property SummaryType() As DataDynamics.ActiveReports.SummaryType
        Get
            Return _SummaryType
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.SummaryType)
            _SummaryType = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike Width, Height is exposed with the full Integer range.
    ''' </summary>
    <DesignOnly(False), Category("Allgemein"), Description("Objekt Height"), DefaultValue(0), Bindable(False), [ReadOnly](False), Browsable(True)> _
    Public Property Height() As Integer
        Get
            Return _Height
        End Get
        Set(ByVal Value As Integer)
            _Height = Value
        End Set
    End Property

    <[ReadOnly](False), DesignOnly(False), Bindable(False), Category("Allgemein"), Description("Objekt Width"), DefaultValue("0"), Browsable(True)> _
    Public Property Width() As Short
        Get
            ' CShort cannot overflow here, because only the Width setter writes _Width and it
            ' takes a Short.
            Return CShort(_Width)
        End Get
        Set(ByVal Value As Short)
            _Width = Value
        End Set
    End Property

    <Description("Text Font"), DefaultValue(""), Category("Allgemein"), Browsable(False)> _
    Public Property Font() As System.Drawing.Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _Font = Value
        End Set
    End Property

    <DefaultValue(""), Description("Text farbe"), Category("Allgemein")> _
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return _ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _ForeColor = Value
        End Set
    End Property

    <Category("Allgemein"), Description("Objekte farbe"), DefaultValue("")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor = Value
        End Set
    End Property

    <Description("Checkbox Alignment"), DefaultValue(""), Category("Allgemein")> _
    Public Property CheckAlignment() As System.Drawing.ContentAlignment
        Get
            Return _CheckAlignment
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            _CheckAlignment = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the Image object itself, not a file path. The getter returns the same reference that
    ''' was set, so disposing the image elsewhere affects this holder too.
    ''' </summary>
    <Description("Bild Pfad"), Category("Bild"), DefaultValue("")> _
    Public Property Image() As System.Drawing.Image
        Get
            Return _Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            _Image = Value
        End Set
    End Property

    <Description("Bild alignment"), DefaultValue(""), Category("Bild")> _
    Public Property PictureAlignment() As DataDynamics.ActiveReports.PictureAlignment
        Get
            Return _PictureAlignment
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.PictureAlignment)
            _PictureAlignment = Value
        End Set
    End Property

    <Category("Bild"), DefaultValue(""), Description("Bild Zoom")> _
    Public Property SizeMode() As DataDynamics.ActiveReports.SizeModes
        Get
            Return _SizeMode
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.SizeModes)
            _SizeMode = Value
        End Set
    End Property
End Class
