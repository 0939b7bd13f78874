Imports System.ComponentModel

''' <summary>
''' Holds a report shape's look for a property grid: fill colour, border, shape type and line
''' colour, style and weight, all under the Grafik category. Style is the default property and size
''' is inherited from my_size. Every property stores and returns its value with no checks.
''' </summary>
<DefaultProperty("Style")> _
Public Class my_shape
    Inherits my_size
    Private _BackColor As System.Drawing.Color
    Private _Border As DataDynamics.ActiveReports.Border
    ''' <summary>
    ''' Holds the ShapeType enum's zero value until set.
    ''' </summary>
    Private _Style As DataDynamics.ActiveReports.ShapeType
    Private _LineColor As System.Drawing.Color
    ''' <summary>
    ''' Same enum type as in my_Line, so both classes accept the same line styles.
    ''' </summary>
    Private _LineStyle As DataDynamics.ActiveReports.LineStyle
    ''' <summary>
    ''' Stored as given with no range check, as in my_Line.
    ''' </summary>
    Private _LineWeight As Single

    <Description("Objekte farbe"), Category("Grafik")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor = Value
        End Set
    End Property

    <Description("Rahmen"), Category("Grafik")> _
    Public Property Border() As DataDynamics.ActiveReports.Border
        Get
            Return _Border
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.Border)
            _Border = Value
        End Set
    End Property

    <Description("Form"), Category("Grafik")> _
    Public Property Style() As DataDynamics.ActiveReports.ShapeType
        Get
            Return _Style
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.ShapeType)
            _Style = Value
        End Set
    End Property

    <Description("Linie Farbe"), Category("Grafik")> _
    Public Property LineColor() As System.Drawing.Color
        Get
            Return _LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _LineColor = Value
        End Set
    End Property

    <Description("Linie Stil"), Category("Grafik")> _
    Public Property LineStyle() As DataDynamics.ActiveReports.LineStyle
        Get
            Return _LineStyle
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.LineStyle)
            _LineStyle = Value
        End Set
    End Property

    <Description("Linie Stärke"), Category("Grafik")> _
    Public Property LineWeight() As Single
        Get
            Return _LineWeight
        End Get
        Set(ByVal Value As Single)
            _LineWeight = Value
        End Set
    End Property
End Class
