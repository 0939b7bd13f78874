''' <summary>
''' Edits an ActiveReports label's text: the caller sets MyLabel before showing the form, Load
''' copies the text into the box, OK writes it back, and Cancel closes without changing the label.
''' </summary>
Public Class frm_label_def
    Public MyLabel As DataDynamics.ActiveReports.Label

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()

    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        Me.MyLabel.Text = Me.txt.Text

        Me.Close()
    End Sub

    Private Sub frm_label_def_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Inhalt anzeigen.

        Me.txt.Text = Me.MyLabel.Text
        ' Selektion vornehmen, wenn
        ' noch die Voreinstellung aktiv ist

        If LCase(Mid(Me.MyLabel.Text, 1, 5)) = "label" Then


            ' Text beginning with "label" in any case, such as "Label1", counts as the default and
            ' is fully selected so typing replaces it.
            Me.txt.Select()
            Me.txt.SelectAll()
        End If
    End Sub

End Class
