''' <summary>
''' Turns bold or underline on or off for the current selection. It builds a new font from the
''' selection's font, or from the control's own font when the selection has none, and sets or clears
''' only that one style bit, so other styles already present are kept.
''' </summary>
Public Class RichTextBoxEx
    Inherits System.Windows.Forms.RichTextBox

    Public Sub SetSelectionBold(ByVal bold As Boolean)
        SetSelectionStyle(FontStyle.Bold, bold)
    End Sub

    Public Sub SetSelectionUnderlined(ByVal underlined As Boolean)
        SetSelectionStyle(FontStyle.Underline, underlined)
    End Sub

    Private Sub SetSelectionStyle(ByVal style As FontStyle, ByVal value As Boolean)
        Dim f As Font = Me.SelectionFont
        If f Is Nothing Then f = Me.Font
        If value Then
            Me.SelectionFont = New Font(f, f.Style Or style)
        Else
            Me.SelectionFont = New Font(f, f.Style And Not style)
        End If
    End Sub
End Class
