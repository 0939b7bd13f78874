Partial Public Class frm_insert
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 	
    'Do not modify it using the code editor.
    Friend WithEvents cmd_abbrechen As System.Windows.Forms.Button
    Friend WithEvents Container As System.Windows.Forms.ContainerControl
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_abbrechen = New System.Windows.Forms.Button
        Me.Container = New System.Windows.Forms.ContainerControl
        Me.SuspendLayout()
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.Location = New System.Drawing.Point(80, 128)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(80, 24)
        Me.cmd_ok.TabIndex = 8
        Me.cmd_ok.Tag = "0"
        Me.cmd_ok.Text = "OK"
        '
        'cmd_abbrechen
        '
        Me.cmd_abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.cmd_abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_abbrechen.Location = New System.Drawing.Point(168, 128)
        Me.cmd_abbrechen.Name = "cmd_abbrechen"
        Me.cmd_abbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmd_abbrechen.TabIndex = 11
        Me.cmd_abbrechen.Text = "Abbrechen"
        '
        'Container
        '
        Me.Container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Container.Location = New System.Drawing.Point(8, 8)
        Me.Container.Name = "Container"
        Me.Container.Size = New System.Drawing.Size(264, 112)
        Me.Container.TabIndex = 12
        Me.Container.Text = "ContainerControl1"
        '
        'frm_insert
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_abbrechen
        Me.ClientSize = New System.Drawing.Size(282, 159)
        Me.Controls.Add(Me.cmd_abbrechen)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.Container)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_insert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_insert"
        Me.ResumeLayout(False)

    End Sub

End Class
