Imports System.ComponentModel

Public Class my_size
    Private _hText, _wText As String
    <Browsable(False)> Public Property HeightAsSingle As Single
    <Browsable(False)> Public Property WidthAsSingle As Single

    <Description("Objekt Höhe"), Category("Größe")> _
    Public Property Height() As String
        Get
            Return If(_hText, (HeightAsSingle * 2.54).ToString("0.00") + " cm")
        End Get
        Set(ByVal Value As String)
            Try
                HeightAsSingle = Single.Parse(CStr(CDbl(Value.Replace("cm", "")) / 2.54))
                _hText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Höhe", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    <Description("Objekt Breite"), Category("Größe")> _
    Public Property Width() As String
        Get
            Return If(_wText, (WidthAsSingle * 2.54).ToString("0.00") + " cm")
        End Get
        Set(ByVal Value As String)
            Try
                WidthAsSingle = Single.Parse(CStr(CDbl(Value.Replace("cm", "")) / 2.54))
                _wText = Value
            Catch ex As Exception
                MessageBox.Show("Bitte geben Sie eine Zahl ein.", "Breite", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property
End Class
