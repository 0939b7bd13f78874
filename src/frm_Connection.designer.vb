<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Connection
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
        Me.btn_choose_db = New System.Windows.Forms.Button
        Me.cmd_try_again = New System.Windows.Forms.Button
        Me.cmd_quit = New System.Windows.Forms.Button
        Me.cmd_default_db = New System.Windows.Forms.Button
        Me.lbl_msg = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btn_choose_db
        '
        Me.btn_choose_db.Location = New System.Drawing.Point(114, 166)
        Me.btn_choose_db.Name = "btn_choose_db"
        Me.btn_choose_db.Size = New System.Drawing.Size(164, 24)
        Me.btn_choose_db.TabIndex = 1
        Me.btn_choose_db.Text = "&Neue Datenbank auswählen"
        '
        'cmd_try_again
        '
        Me.cmd_try_again.Location = New System.Drawing.Point(8, 166)
        Me.cmd_try_again.Name = "cmd_try_again"
        Me.cmd_try_again.Size = New System.Drawing.Size(100, 24)
        Me.cmd_try_again.TabIndex = 0
        Me.cmd_try_again.Text = "&Wiederholen"
        '
        'cmd_quit
        '
        Me.cmd_quit.Location = New System.Drawing.Point(444, 166)
        Me.cmd_quit.Name = "cmd_quit"
        Me.cmd_quit.Size = New System.Drawing.Size(120, 24)
        Me.cmd_quit.TabIndex = 3
        Me.cmd_quit.Text = "&Programm beenden"
        '
        'cmd_default_db
        '
        Me.cmd_default_db.Location = New System.Drawing.Point(284, 166)
        Me.cmd_default_db.Name = "cmd_default_db"
        Me.cmd_default_db.Size = New System.Drawing.Size(152, 24)
        Me.cmd_default_db.TabIndex = 2
        Me.cmd_default_db.Text = "&Standard wiederherstellen"
        '
        'lbl_msg
        '
        Me.lbl_msg.BackColor = System.Drawing.SystemColors.Info
        Me.lbl_msg.Location = New System.Drawing.Point(8, 8)
        Me.lbl_msg.Multiline = True
        Me.lbl_msg.Name = "lbl_msg"
        Me.lbl_msg.ReadOnly = True
        Me.lbl_msg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lbl_msg.Size = New System.Drawing.Size(556, 150)
        Me.lbl_msg.TabIndex = 4
        Me.lbl_msg.Text = ""
        '
        'frm_Connection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(572, 198)
        Me.Controls.Add(Me.lbl_msg)
        Me.Controls.Add(Me.cmd_default_db)
        Me.Controls.Add(Me.cmd_quit)
        Me.Controls.Add(Me.cmd_try_again)
        Me.Controls.Add(Me.btn_choose_db)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frm_Connection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datenbank verbinden"
        Me.ControlBox = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btn_choose_db As System.Windows.Forms.Button
    Friend WithEvents cmd_try_again As System.Windows.Forms.Button
    Friend WithEvents cmd_quit As System.Windows.Forms.Button
    Friend WithEvents cmd_default_db As System.Windows.Forms.Button
    Friend WithEvents lbl_msg As System.Windows.Forms.TextBox
End Class
