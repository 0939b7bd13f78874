Imports System.ComponentModel

''' <summary>
''' Holds a checkbox's design-time settings for a property grid. Height and Width are shown as text
''' in centimetres, while HeightAsSingle and WidthAsSingle keep the numeric sizes, which the getters
''' treat as inches.
''' </summary>
<DefaultProperty("Title")> _
Public Class my_Checkbox
    ''' <summary>
    ''' Raw text last accepted by the Height and Width setters. While it is empty or Nothing, the
    ''' getters compute the text from the numeric size instead.
    ''' </summary>
    Private _hText, _wText As String
    Private _Text As String
    Private _Width As Single
    Private _Height As Single
    Private _Font As System.Drawing.Font
    Private _ForeColor As System.Drawing.Color
    Private _BackColor As System.Drawing.Color

    <Description("Objekt Höhe"), Bindable(False), [ReadOnly](False), Category("Textfeld Eigenschaften"), Browsable(True), DesignOnly(False), DefaultValue("1")> _
    Public Property Height() As String
        Get
            ' In Visual Basic, Nothing compares equal to "", so unset text falls through to the
            ' computed value.
            If _hText <> "" Then Return _hText
            ' Example: a stored height of 1.5 gives 1.5 × 2.54 = 3.81, shown as "3.81 cm"; the
            ' decimal separator follows the current culture.
            Return (_Height * 2.54).ToString("0.00") + " cm"
        End Get
        Set(ByVal Value As String)
            Try
                ' The numeric value is assigned before the text, so when the conversion throws,
                ' neither field changes and only a message is shown.
                HeightAsSingle = my_size.zoll_aus_cm(Value)
                ' From now on the getter returns this text as typed, even if HeightAsSingle is
                ' later changed directly.
                _hText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Höhe", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    <Browsable(True), DesignOnly(False), [ReadOnly](False), Description("Objekt Breite"), Category("Textfeld Eigenschaften"), DefaultValue("1"), Bindable(False)> _
    Public Property Width() As String
        Get
            If _wText <> "" Then Return _wText
            Return (_Width * 2.54).ToString("0.00") + " cm"
        End Get
        Set(ByVal Value As String)
            Try
                ' Same order as in the Height setter: a failing conversion leaves both the width
                ' and its text unchanged.
                WidthAsSingle = my_size.zoll_aus_cm(Value)
                _wText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Breite", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    <DefaultValue(""), Browsable(True), Description("Text Inhalt"), DesignOnly(False), Category("Kontrolkästchen Eigenschaften"), Bindable(False), [ReadOnly](False)> _
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps the numeric sizes out of the property grid; they are changed only
    ''' from code or through the text setters.
    ''' </summary>
    <Browsable(False), Description("Objekt Height"), Bindable(False), DefaultValue("True"), Category("Kontrolkästchen Eigenschaften"), [ReadOnly](False), DesignOnly(False)> _
    Public Property HeightAsSingle() As Single
        Get
            Return _Height
        End Get
        Set(ByVal Value As Single)
            _Height = Value
        End Set
    End Property

    <[ReadOnly](False), Category("Kontrolkästchen Eigenschaften"), Browsable(False), Description("Objekt Width"), DesignOnly(False), DefaultValue("0"), Bindable(False)> _
    Public Property WidthAsSingle() As Single
        Get
            Return _Width
        End Get
        Set(ByVal Value As Single)
            _Width = Value
        End Set
    End Property

    <Browsable(False), DefaultValue(""), Category("Kontrolkästchen Eigenschaften"), Description("Text Font")> _
    Public Property Font() As System.Drawing.Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            _Font = Value
        End Set
    End Property

    <Description("Text farbe"), Category("Kontrolkästchen Eigenschaften"), DefaultValue("")> _
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return _ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _ForeColor = Value
        End Set
    End Property

    <Category("Kontrolkästchen Eigenschaften"), Description("Objekte farbe"), DefaultValue("")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor = Value
        End Set
    End Property
End Class
