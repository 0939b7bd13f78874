''' <summary>
''' Edits the caption, description and check side of the report CheckBox passed in through
''' MyCheckbox. MyCheckbox must be set before the form loads, because Load reads it at once. Load
''' copies the box's values into the fields, OK writes them back and closes, and Cancel closes
''' without writing.
''' </summary>
Public Class frm_checkbox_def
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set by the caller before showing the form. OK writes its changes directly onto this object.
    ''' </summary>
    Public MyCheckbox As DataDynamics.ActiveReports.CheckBox

#Region " Vom Windows Form Designer generierter Code "
#End Region

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        If rad_left.Checked = True Then
            ' Only a non-left alignment is replaced, so TopLeft or BottomLeft survive an OK with
            ' Left chosen.
            If Not links_ausgerichtet() Then
                Me.MyCheckbox.CheckAlignment = ContentAlignment.MiddleLeft
            End If
        Else
            Me.MyCheckbox.CheckAlignment = ContentAlignment.MiddleRight
        End If
        ' The description is kept in Tag, which Load reads back as a String.
        Me.MyCheckbox.Tag = Me.txt_description.Text
        Me.MyCheckbox.Text = Me.txt_title.Text
        Me.Close()
    End Sub

    Private Sub frm_checkbox_def_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txt_title.Text = Me.MyCheckbox.Text
        Me.txt_description.Text = CType(Me.MyCheckbox.Tag, String)
        ' Titles starting with "checkbox" in any case, such as "CheckBox1", are fully selected so
        ' that typing replaces them.
        If LCase(Mid$(Me.txt_title.Text, 1, 8)) = "checkbox" Then
            Me.txt_title.Select()
            Me.txt_title.SelectAll()
        End If
        ' Any left alignment shows as left and is kept; any other alignment shows as right, and OK
        ' then writes MiddleRight.
        If links_ausgerichtet() Then
            Me.rad_left.Checked = True
        Else
            Me.rad_right.Checked = True
        End If
    End Sub

    Private Function links_ausgerichtet() As Boolean
        Return Me.MyCheckbox.CheckAlignment = ContentAlignment.TopLeft OrElse Me.MyCheckbox.CheckAlignment = ContentAlignment.MiddleLeft OrElse Me.MyCheckbox.CheckAlignment = ContentAlignment.BottomLeft
    End Function
End Class
