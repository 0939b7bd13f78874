Imports System.ComponentModel

<DefaultProperty("Text")> _
Public Class my_Label
    Inherits my_size
    <Description("Text Inhalt"), Category("Bezeichnung Eigenschaften")> Public Property Text As String
    <Browsable(False)> Public Property Font As System.Drawing.Font
    <Description("Text farbe"), Category("Bezeichnung Eigenschaften")> Public Property ForeColor As System.Drawing.Color
    <Description("Background farbe"), Category("Bezeichnung Eigenschaften")> Public Property BackColor As System.Drawing.Color
End Class
