''' <summary>
''' Editor panel bound to one ActiveReports control (textbox, label or checkbox), built by copying
''' layout from a template object. The constructor fills the inputs from the control and, for
''' textboxes, loads a behaviour index from t_fieldef. Content and checkbox edits are pushed to the
''' control at once and flag WSS.g_modified. save() writes all inputs back and, only for textboxes,
''' stores the behaviour index in T_FIELDEF.
''' </summary>
Public Class F_DEF_1

    Public ctrl As DataDynamics.ActiveReports.ARControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' `clone` is late-bound, so it must expose Dock, name, Location and Anchor.
    ''' </summary>
    Sub New(ByVal control As DataDynamics.ActiveReports.ARControl, ByVal clone As Object)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.ctrl = control
        With clone
            Me.Dock = .Dock
            ' The name joins the template's name and the control's name, e.g. "tpl" and "txtCity"
            ' give "tpl_txtCity".
            Me.Name = .name & "_" & Me.ctrl.Name
            Me.Location = (.Location)
            Me.Anchor = .Anchor
        End With

        ' The control kind decides which inputs are shown; save() branches on the same kinds.
        Select Case db_functions.get_datadynamics_type(Me.ctrl)
            Case DataDynamicsType.textbox
                Me.check_wert.Visible = False
                Dim ctrl As DataDynamics.ActiveReports.TextBox
                ctrl = Me.ctrl

                Me.txt_titel.Text = ctrl.Tag
                Me.txt_inhalt.Text = ctrl.Text

                Dim sql As String
                ' Doubling single quotes keeps the table and field names inside their SQL string
                ' literals.
                sql = "select beh from t_fieldef where rep_table = '" & Replace(WSS.rep_table, "'", "''") & "' AND field_name = '" & Replace(ctrl.Name, "'", "''") & "'"
                Dim field_beh As String
                field_beh = db_functions.one_shot_query(sql, False)

                ' The stored behaviour value is used directly as the combo index, so it must be a
                ' valid index for that list.
                cmb_behaviour.SelectedIndex = field_beh

            Case DataDynamicsType.label
                Dim ctrl As DataDynamics.ActiveReports.Label
                ctrl = Me.ctrl

                Me.check_wert.Visible = False
                ' Labels and checkboxes have no stored behaviour, so the combo is pinned to 0 and
                ' locked.
                Me.cmb_behaviour.SelectedIndex = 0
                Me.cmb_behaviour.Enabled = False
                Me.txt_titel.Enabled = False
                Me.txt_titel.Text = ""
                Me.txt_inhalt.Text = ctrl.Text
            Case DataDynamicsType.checkbox
                Dim ctrl As DataDynamics.ActiveReports.CheckBox
                ctrl = Me.ctrl

                Me.cmb_behaviour.Enabled = False
                Me.cmb_behaviour.SelectedIndex = 0
                Me.txt_inhalt.Visible = False
                Me.txt_titel.Text = ctrl.Text
                Me.check_wert.Checked = ctrl.Checked

        End Select

    End Sub

    Sub save()

        Dim sql As New System.Text.StringBuilder
        Dim beh As Integer
        Select Case db_functions.get_datadynamics_type(Me.ctrl)
            Case DataDynamicsType.textbox
                Dim ctrl As DataDynamics.ActiveReports.TextBox
                ctrl = Me.ctrl
                ctrl.Tag = Me.txt_titel.Text
                ctrl.Text = Me.txt_inhalt.Text
                beh = Me.cmb_behaviour.SelectedIndex

                ' The behaviour is stored as the combo's selected index, quoted as text.
                sql.Append("update T_FIELDEF set beh = '" & beh & "' WHERE rep_table = '" & Replace(WSS.rep_table, "'", "''") & "' AND field_name = '" & Replace(Me.ctrl.Name, "'", "''") & "'")
                db_functions.sql_cmd(sql.ToString, False)
            Case DataDynamicsType.checkbox
                Dim ctrl As DataDynamics.ActiveReports.CheckBox
                ctrl = Me.ctrl
                ctrl.Checked = Me.check_wert.Checked
                ctrl.Text = Me.txt_titel.Text
            Case DataDynamicsType.label
                Dim ctrl As DataDynamics.ActiveReports.Label
                ctrl = Me.ctrl
                ctrl.Text = Me.txt_inhalt.Text
        End Select

    End Sub

    Private Sub txt_inhalt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_inhalt.TextChanged
        ' The guard covers events raised while ctrl is still Nothing, such as during
        ' InitializeComponent or after the parameterless constructor.
        If Me.ctrl Is Nothing = False Then
            ' Late binding lets this one line set Text on whichever control kind is bound.
            CObj(Me.ctrl).Text = Me.txt_inhalt.Text
            WSS.g_modified = True
        End If
    End Sub

    Private Sub check_wert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_wert.CheckedChanged
        If Me.ctrl Is Nothing = False Then
            CObj(Me.ctrl).checked = Me.check_wert.Checked
            WSS.g_modified = True
        End If
    End Sub

    Private Sub cmb_behaviour_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_behaviour.SelectedIndexChanged
        ' Only marks the report modified; the index reaches the database only through save().
        WSS.g_modified = True
    End Sub

    Private Sub txt_titel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_titel.TextChanged
        WSS.g_modified = True
    End Sub
End Class
