Imports System.ComponentModel

''' <summary>
''' Holds an image with its ActiveReports alignment and size mode for editing in a property grid,
''' plus the width and height inherited from my_size. Image is the default property, and every
''' property stores its value unchanged.
''' </summary>
<DefaultProperty("Image")> _
Public Class my_Picture
    Inherits my_size
    ''' <summary>
    ''' Kept by reference; this class neither copies nor disposes the image.
    ''' </summary>
    Private _Image As System.Drawing.Image
    Private _PictureAlignment As DataDynamics.ActiveReports.PictureAlignment
    ''' <summary>
    ''' Holds the enum's zero value until set.
    ''' </summary>
    Private _SizeMode As DataDynamics.ActiveReports.SizeModes

    <Description("Bild"), Category("Bild Eigenschaften")> _
    Public Property Image() As System.Drawing.Image
        Get
            Return _Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            _Image = Value
        End Set
    End Property

    <Description("Bild Ausrichtung"), Category("Bild Eigenschaften")> _
    Public Property PictureAlignment() As DataDynamics.ActiveReports.PictureAlignment
        Get
            Return _PictureAlignment
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.PictureAlignment)
            _PictureAlignment = Value
        End Set
    End Property

    <Description("Bild Größe"), Category("Bild Eigenschaften")> _
    Public Property SizeMode() As DataDynamics.ActiveReports.SizeModes
        Get
            Return _SizeMode
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.SizeModes)
            _SizeMode = Value
        End Set
    End Property
End Class
