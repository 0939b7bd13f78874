Imports System.ComponentModel

<DefaultProperty("Image")> _
Public Class my_Picture
    Inherits my_size
    <Description("Bild"), Category("Bild Eigenschaften")> Public Property Image As System.Drawing.Image
    <Description("Bild Ausrichtung"), Category("Bild Eigenschaften")> Public Property PictureAlignment As DataDynamics.ActiveReports.PictureAlignment
    <Description("Bild Größe"), Category("Bild Eigenschaften")> Public Property SizeMode As DataDynamics.ActiveReports.SizeModes
End Class
