Partial Public Class frm_update_question
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmd_new As System.Windows.Forms.Button
    Friend WithEvents cmd_old As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents check_all As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmd_new = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmd_old = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.check_all = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmd_new
        '
        Me.cmd_new.Location = New System.Drawing.Point(256, 88)
        Me.cmd_new.Name = "cmd_new"
        Me.cmd_new.Size = New System.Drawing.Size(160, 32)
        Me.cmd_new.TabIndex = 0
        Me.cmd_new.Text = "Neue Version verwenden"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(416, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Wie möchten Sie verfahren ?"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(240, 48)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Die neue Version des Formulars verwenden (empfohlen). Eventuelle Anpassungen des a" & _
            "lten Formulars gehen verloren"
        '
        'cmd_old
        '
        Me.cmd_old.Location = New System.Drawing.Point(256, 136)
        Me.cmd_old.Name = "cmd_old"
        Me.cmd_old.Size = New System.Drawing.Size(160, 32)
        Me.cmd_old.TabIndex = 4
        Me.cmd_old.Text = "Bisherige Version verwenden"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Die alte Version beibehalten"
        '
        'check_all
        '
        Me.check_all.Location = New System.Drawing.Point(8, 176)
        Me.check_all.Name = "check_all"
        Me.check_all.Size = New System.Drawing.Size(240, 24)
        Me.check_all.TabIndex = 6
        Me.check_all.Text = "Alle Formulare auf diese Weise behandeln"
        '
        'frm_update_question
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(426, 207)
        Me.Controls.Add(Me.check_all)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmd_old)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmd_new)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_update_question"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dortebex Berichte Update"
        Me.ControlBox = False
        Me.ResumeLayout(False)

    End Sub

End Class
