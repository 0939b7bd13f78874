Partial Public Class frm_Einstellungen
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    'Das Überschreiben der Dispose-Funktion bereinigt die Komponente korrekt.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose; the base class call always
        ' runs.
        If disposing Then
            ' InitializeComponent in this class never creates a components container, so the field
            ' stays Nothing and this check prevents a null reference on disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Erforderlich für den Windows-Formular-Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' As the form's AcceptButton it is triggered by Enter, but it sets no DialogResult, so whether
    ''' the dialog closes depends on its click handler.
    ''' </summary>
    Friend WithEvents btn_save_global As System.Windows.Forms.Button
    ''' <summary>
    ''' Both radio buttons sit in GroupBox4, so checking one clears the other; Load sets the
    ''' starting choice.
    ''' </summary>
    Friend WithEvents radio_nein As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_ja As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' It carries DialogResult.Cancel and is the form's CancelButton, so a click or Escape ends a
    ''' ShowDialog call with Cancel without any handler.
    ''' </summary>
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btn_save_global = New System.Windows.Forms.Button()
        Me.radio_nein = New System.Windows.Forms.RadioButton()
        Me.Radio_ja = New System.Windows.Forms.RadioButton()
        Me.cmd_cancel = New System.Windows.Forms.Button()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.radio_nein)
        Me.GroupBox4.Controls.Add(Me.Radio_ja)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(352, 72)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sollen auch nicht freigegebene Berichte druckbar sein ?"
        '
        'btn_save_global
        '
        Me.btn_save_global.Location = New System.Drawing.Point(200, 88)
        Me.btn_save_global.Name = "btn_save_global"
        Me.btn_save_global.Size = New System.Drawing.Size(80, 24)
        Me.btn_save_global.TabIndex = 2
        Me.btn_save_global.Text = "Speichern"
        '
        'radio_nein
        '
        Me.radio_nein.Location = New System.Drawing.Point(112, 32)
        Me.radio_nein.Name = "radio_nein"
        Me.radio_nein.Size = New System.Drawing.Size(72, 16)
        Me.radio_nein.TabIndex = 1
        Me.radio_nein.Text = "Nein"
        Me.radio_nein.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Radio_ja
        '
        Me.Radio_ja.Location = New System.Drawing.Point(16, 32)
        Me.Radio_ja.Name = "Radio_ja"
        Me.Radio_ja.Size = New System.Drawing.Size(72, 16)
        Me.Radio_ja.TabIndex = 0
        Me.Radio_ja.Text = "Ja"
        Me.Radio_ja.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(288, 88)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(80, 24)
        Me.cmd_cancel.TabIndex = 3
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'frm_Einstellungen
        '
        Me.AcceptButton = Me.btn_save_global
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(378, 119)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btn_save_global)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Einstellungen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Einstellungen"
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
