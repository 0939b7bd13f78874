Partial Class frm_txb_choice
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rad_alle As System.Windows.Forms.RadioButton
    Friend WithEvents rad_filtered As System.Windows.Forms.RadioButton
    Friend WithEvents check_nur_form As System.Windows.Forms.CheckBox
    Friend WithEvents check_nur_fach As System.Windows.Forms.CheckBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.check_nur_fach = New System.Windows.Forms.CheckBox()
        Me.check_nur_form = New System.Windows.Forms.CheckBox()
        Me.rad_filtered = New System.Windows.Forms.RadioButton()
        Me.rad_alle = New System.Windows.Forms.RadioButton()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.cmd_ok = New System.Windows.Forms.Button()
        Me.cmd_cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.check_nur_fach)
        Me.GroupBox1.Controls.Add(Me.check_nur_form)
        Me.GroupBox1.Controls.Add(Me.rad_filtered)
        Me.GroupBox1.Controls.Add(Me.rad_alle)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 144)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Textbausteine filtern"
        '
        'check_nur_fach
        '
        Me.check_nur_fach.Checked = True
        Me.check_nur_fach.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_nur_fach.Location = New System.Drawing.Point(40, 112)
        Me.check_nur_fach.Name = "check_nur_fach"
        Me.check_nur_fach.Size = New System.Drawing.Size(240, 24)
        Me.check_nur_fach.TabIndex = 3
        Me.check_nur_fach.Text = "Nur Textbausteine für diesen Fachbereich"
        '
        'check_nur_form
        '
        Me.check_nur_form.Checked = True
        Me.check_nur_form.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_nur_form.Location = New System.Drawing.Point(40, 88)
        Me.check_nur_form.Name = "check_nur_form"
        Me.check_nur_form.Size = New System.Drawing.Size(240, 24)
        Me.check_nur_form.TabIndex = 2
        Me.check_nur_form.Text = "Nur Textbausteine für diesen Formulartyp"
        '
        'rad_filtered
        '
        Me.rad_filtered.Checked = True
        Me.rad_filtered.Location = New System.Drawing.Point(16, 56)
        Me.rad_filtered.Name = "rad_filtered"
        Me.rad_filtered.Size = New System.Drawing.Size(240, 24)
        Me.rad_filtered.TabIndex = 1
        Me.rad_filtered.TabStop = True
        Me.rad_filtered.Text = "Nur bestimmte Textbausteine anzeigen"
        '
        'rad_alle
        '
        Me.rad_alle.Location = New System.Drawing.Point(16, 24)
        Me.rad_alle.Name = "rad_alle"
        Me.rad_alle.Size = New System.Drawing.Size(192, 24)
        Me.rad_alle.TabIndex = 0
        Me.rad_alle.Text = "alle Textbausteine anzeigen"
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 160)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(408, 216)
        Me.GridEX1.TabIndex = 1
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(232, 384)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(88, 24)
        Me.cmd_ok.TabIndex = 12
        Me.cmd_ok.Text = "Übernehmen"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(328, 384)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(88, 24)
        Me.cmd_cancel.TabIndex = 11
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'frm_txb_choice
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(424, 413)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_txb_choice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Textbaustein auswählen"
        Me.ControlBox = False
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
