Partial Public Class frm_fachbereich
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    'Das Überschreiben der Dispose-Funktion bereinigt die Komponente korrekt.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose; the base class call runs
        ' in both cases.
        If disposing Then
            ' components is never assigned in InitializeComponent here, so without this check a
            ' disposing call would hit a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Erforderlich für den Windows-Formular-Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its DialogResult of Cancel, together with the CancelButton setting, lets Escape or a click
    ''' end a modal ShowDialog with Cancel without code.
    ''' </summary>
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    ''' <summary>
    ''' cmd_ok has no DialogResult, so its click handler decides when the form closes; cmd_cancel
    ''' closes through DialogResult and CancelButton.
    ''' </summary>
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength caps typed input at 100 characters, and the Info background sets the title apart
    ''' from the description field.
    ''' </summary>
    Friend WithEvents txt_title As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Although multiline, it is also capped at 100 typed characters; MaxLength does not restrict
    ''' text assigned from code.
    ''' </summary>
    Friend WithEvents txt_desc As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_title = New System.Windows.Forms.TextBox
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_desc = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Titel"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_title
        '
        Me.txt_title.BackColor = System.Drawing.SystemColors.Info
        Me.txt_title.Location = New System.Drawing.Point(112, 8)
        Me.txt_title.MaxLength = 100
        Me.txt_title.Name = "txt_title"
        Me.txt_title.Size = New System.Drawing.Size(248, 20)
        Me.txt_title.TabIndex = 1
        Me.txt_title.Text = ""
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmd_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(272, 106)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(88, 24)
        Me.cmd_cancel.TabIndex = 4
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Location = New System.Drawing.Point(176, 106)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(88, 24)
        Me.cmd_ok.TabIndex = 3
        Me.cmd_ok.Text = "OK"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Beschreibung"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_desc
        '
        Me.txt_desc.Location = New System.Drawing.Point(112, 40)
        Me.txt_desc.MaxLength = 100
        Me.txt_desc.Multiline = True
        Me.txt_desc.Name = "txt_desc"
        Me.txt_desc.Size = New System.Drawing.Size(248, 56)
        Me.txt_desc.TabIndex = 2
        Me.txt_desc.Text = ""
        '
        'frm_fachbereich
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(368, 135)
        Me.Controls.Add(Me.txt_desc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.txt_title)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_fachbereich"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fachbereich-Verwaltung"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
