Imports System.ComponentModel

<DefaultProperty("LineColor")> _
Public Class my_Line
    <Description("Linie Farbe"), Category("Grafik")> Public Property LineColor As System.Drawing.Color
    <Description("Linie Stil"), Category("Grafik")> Public Property LineStyle As DataDynamics.ActiveReports.LineStyle
    <Description("Linie Stärke"), Category("Grafik")> Public Property LineWeight As Single
End Class
