Imports System.ComponentModel

<DefaultProperty("Text")> _
Public Class my_Textbox
    Inherits my_size
    <Description("Text Inhalt"), Category("Textfeld Eigenschaften")> Public Property Text As String
    <Browsable(False)> Public Property Font As System.Drawing.Font
    <Description("Text farbe"), Category("Textfeld Eigenschaften")> Public Property ForeColor As System.Drawing.Color
    <Description("Background farbe"), Category("Textfeld Eigenschaften")> Public Property BackColor As System.Drawing.Color
End Class
