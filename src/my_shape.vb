Imports System.ComponentModel

<DefaultProperty("Style")> _
Public Class my_shape
    Inherits my_size
    <Description("Objekte farbe"), Category("Grafik")> Public Property BackColor As System.Drawing.Color
    <Description("Rahmen"), Category("Grafik")> Public Property Border As DataDynamics.ActiveReports.Border
    <Description("Form"), Category("Grafik")> Public Property Style As DataDynamics.ActiveReports.ShapeType
    <Description("Linie Farbe"), Category("Grafik")> Public Property LineColor As System.Drawing.Color
    <Description("Linie Stil"), Category("Grafik")> Public Property LineStyle As DataDynamics.ActiveReports.LineStyle
    <Description("Linie Stärke"), Category("Grafik")> Public Property LineWeight As Single
End Class
