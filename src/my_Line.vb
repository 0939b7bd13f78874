Imports System.ComponentModel

''' <summary>
''' Holds the colour, style and weight of a report line for a property grid, all under the Grafik
''' category, with LineColor as the default property. Unlike the other element classes it does not
''' inherit my_size, so it has no width or height.
''' </summary>
<DefaultProperty("LineColor")> _
Public Class my_Line
    Private _LineColor As System.Drawing.Color
    Private _LineStyle As DataDynamics.ActiveReports.LineStyle
    ''' <summary>
    ''' Stored as given, with no range check.
    ''' </summary>
    Private _LineWeight As Single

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
