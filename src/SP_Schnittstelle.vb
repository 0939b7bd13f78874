Public Class SP_Schnittstelle
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents cmd_close As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmd_close = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmd_close
        '
        Me.cmd_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_close.Location = New System.Drawing.Point(304, 232)
        Me.cmd_close.Name = "cmd_close"
        Me.cmd_close.Size = New System.Drawing.Size(88, 24)
        Me.cmd_close.TabIndex = 0
        Me.cmd_close.Text = "Schließen"
        '
        'SP_Schnittstelle
        '
        Me.CancelButton = Me.cmd_close
        Me.ClientSize = New System.Drawing.Size(400, 264)
        Me.Controls.Add(Me.cmd_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SP_Schnittstelle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Daten importieren"
        Me.ResumeLayout(False)
    End Sub
End Class
