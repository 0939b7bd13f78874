<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class group_choice
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txb_title As System.Windows.Forms.TextBox
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents cmb_group As MyMultiColumnCombo

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(group_choice))
        Dim Layout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.txb_title = New System.Windows.Forms.TextBox
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmb_group = New EndUserDesigner.MyMultiColumnCombo
        Me.SuspendLayout()
        '
        'txb_title
        '
        Me.txb_title.Location = New System.Drawing.Point(88, 48)
        Me.txb_title.MaxLength = 100
        Me.txb_title.Name = "txb_title"
        Me.txb_title.Size = New System.Drawing.Size(256, 20)
        Me.txb_title.TabIndex = 1
        Me.txb_title.Text = ""
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(176, 80)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(80, 24)
        Me.cmd_ok.TabIndex = 2
        Me.cmd_ok.Text = "Auswählen"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(264, 80)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(80, 24)
        Me.cmd_cancel.TabIndex = 3
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'Label1
        '
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Gruppe"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Titel"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_group
        '
        Me.cmb_group.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_group.ComboStyle = Janus.Windows.GridEX.ComboStyle.DropDownList
        Me.cmb_group.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Layout1.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1""><DataMember>desc_group</DataMember><Key>Column1</Key><Position>0</Position></Column0></Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><AllowEdit>False</AllowEdit><ExpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highlight</HideSelection><DisplayMember>DisplayMember</DisplayMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.cmb_group.DesignTimeLayout = Layout1
        Me.cmb_group.DisplayMember = "DisplayMember"
        Me.cmb_group.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_group.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmb_group.Location = New System.Drawing.Point(88, 16)
        Me.cmb_group.Name = "cmb_group"
        Me.cmb_group.Size = New System.Drawing.Size(256, 19)
        Me.cmb_group.TabIndex = 10
        Me.cmb_group.ValueMember = "ID"
        '
        'group_choice
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(352, 109)
        Me.Controls.Add(Me.cmb_group)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.txb_title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "group_choice"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Neues Formular"
        Me.ResumeLayout(False)

    End Sub

End Class
