Imports System.ComponentModel

''' <summary>
''' Holds a text label's settings for a property grid, with Text as the default property. Text,
''' ForeColor and BackColor appear under one category, Font is hidden from the grid, and width and
''' height come from my_size. Each property only stores and returns its value, with no checks and no
''' change notification.
''' </summary>
<DefaultProperty("Text")> _
Public Class my_Label
    Inherits my_size
    Private _Text As String
    Private _Font As System.Drawing.Font
    Private _ForeColor As System.Drawing.Color
    Private _BackColor As System.Drawing.Color

    <Description("Text Inhalt"), Category("Bezeichnung Eigenschaften")> _
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Not browsable, so the grid never offers it and it can only be set from code.
    ''' </summary>
    <Browsable(False)> _
    Public Property Font() As System.Drawing.Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _Font = Value
        End Set
    End Property

    <Description("Text farbe"), Category("Bezeichnung Eigenschaften")> _
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return _ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _ForeColor = Value
        End Set
    End Property

    <Description("Background farbe"), Category("Bezeichnung Eigenschaften")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor = Value
        End Set
    End Property
End Class
