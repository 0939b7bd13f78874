<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_checkbox_def
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_title = New System.Windows.Forms.TextBox
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rad_right = New System.Windows.Forms.RadioButton
        Me.rad_left = New System.Windows.Forms.RadioButton
        Me.txt_description = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Titel"
        '
        'txt_title
        '
        Me.txt_title.Location = New System.Drawing.Point(128, 8)
        Me.txt_title.Name = "txt_title"
        Me.txt_title.Size = New System.Drawing.Size(216, 20)
        Me.txt_title.TabIndex = 1
        Me.txt_title.Text = "Text eingeben"
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(160, 168)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(88, 24)
        Me.cmd_ok.TabIndex = 12
        Me.cmd_ok.Text = "OK"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(256, 168)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(88, 24)
        Me.cmd_cancel.TabIndex = 11
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rad_right)
        Me.GroupBox1.Controls.Add(Me.rad_left)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 64)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Beschriftigung"
        '
        'rad_right
        '
        Me.rad_right.Location = New System.Drawing.Point(128, 24)
        Me.rad_right.Name = "rad_right"
        Me.rad_right.TabIndex = 1
        Me.rad_right.Text = "rechts"
        '
        'rad_left
        '
        Me.rad_left.Checked = True
        Me.rad_left.Location = New System.Drawing.Point(16, 24)
        Me.rad_left.Name = "rad_left"
        Me.rad_left.TabIndex = 0
        Me.rad_left.TabStop = True
        Me.rad_left.Text = "links"
        '
        'txt_description
        '
        Me.txt_description.Location = New System.Drawing.Point(128, 40)
        Me.txt_description.MaxLength = 255
        Me.txt_description.Multiline = True
        Me.txt_description.Name = "txt_description"
        Me.txt_description.Size = New System.Drawing.Size(216, 48)
        Me.txt_description.TabIndex = 15
        Me.txt_description.Text = "txt_description"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Beschreibung"
        '
        'frm_checkbox_def
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(354, 199)
        Me.Controls.Add(Me.txt_description)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.txt_title)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frm_checkbox_def"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Eiganschaften von Kontrollkästchen"
        Me.ControlBox = False
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_title As System.Windows.Forms.TextBox
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rad_left As System.Windows.Forms.RadioButton
    Friend WithEvents rad_right As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_description As System.Windows.Forms.TextBox
End Class
