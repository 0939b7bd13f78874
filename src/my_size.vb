Imports System.ComponentModel

''' <summary>
''' Keeps an element's width and height in inches as Single and shows them in the property grid as
''' centimetre text. Setting Height or Width converts the text with zoll_aus_cm, stores the inches
''' and keeps the typed text for display. The AsSingle properties, hidden from the grid, read and
''' write the inches directly.
''' </summary>
Public Class my_size
    Private _hText, _wText As String
    Private _Width As Single
    Private _Height As Single

    <Description("Objekt Höhe"), Category("Größe")> _
    Public Property Height() As String
        Get
            ' Typed text wins and stays shown even after HeightAsSingle changes; without it, 1
            ' inch shows as 2.54 cm in the current culture's number format.
            If _hText <> "" Then Return _hText
            Return (_Height * 2.54).ToString("0.00") + " cm"
        End Get
        Set(ByVal Value As String)
            Try
                HeightAsSingle = zoll_aus_cm(Value)
                ' Reached only if parsing succeeded; on failure both the size and the text stay
                ' unchanged.
                _hText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Höhe", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    <Description("Objekt Breite"), Category("Größe")> _
    Public Property Width() As String
        Get
            If _wText <> "" Then Return _wText
            Return (_Width * 2.54).ToString("0.00") + " cm"
        End Get
        Set(ByVal Value As String)
            Try
                WidthAsSingle = zoll_aus_cm(Value)
                _wText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Breite", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    <Browsable(False)> _
    Public Property HeightAsSingle() As Single
        Get
            Return _Height
        End Get
        Set(ByVal Value As Single)
            _Height = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Property WidthAsSingle() As Single
        Get
            Return _Width
        End Get
        Set(ByVal Value As Single)
            _Width = Value
        End Set
    End Property

    ' Reads a size in centimetres, with a decimal comma or point, as inches.
    Public Shared Function zoll_aus_cm(ByVal Value As String) As Single
        ' For example "5,08 cm" becomes "5.08 ", parses as 5.08 and gives 2 inches.
        Return Single.Parse(CStr(Double.Parse(Value.Replace("cm", "").Replace(",", "."), Globalization.CultureInfo.InvariantCulture) / 2.54))
    End Function
End Class
