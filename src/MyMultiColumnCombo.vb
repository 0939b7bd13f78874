''' <summary>
''' Opens the drop-down on a click when the combo is a closed drop-down list, after the base click
''' handling has run.
''' </summary>
Public Class MyMultiColumnCombo
    Inherits Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        If Me.ComboStyle = Janus.Windows.GridEX.ComboStyle.DropDownList AndAlso Not Me.DroppedDown Then
            Me.DroppedDown = True
        End If
    End Sub
End Class
