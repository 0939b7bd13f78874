<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_groups
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents datagrid As Janus.Windows.GridEX.GridEX
    Friend WithEvents btn_new As System.Windows.Forms.Button
    Friend WithEvents brn_edit As System.Windows.Forms.Button
    Friend WithEvents btn_delete As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_groups))
        Me.DotNetMenuProvider1 = New DotNetWidgets.DotNetMenuProvider
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.datagrid = New Janus.Windows.GridEX.GridEX
        Me.btn_new = New System.Windows.Forms.Button
        Me.brn_edit = New System.Windows.Forms.Button
        Me.btn_delete = New System.Windows.Forms.Button
        CType(Me.datagrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DotNetMenuProvider1
        '
        Me.DotNetMenuProvider1.OwnerForm = Me
        '
        'btn_cancel
        '
        Me.btn_cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(464, 240)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 24)
        Me.btn_cancel.TabIndex = 13
        Me.btn_cancel.Text = "Schließen"
        '
        'datagrid
        '
        Me.datagrid.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.datagrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datagrid.BackColor = System.Drawing.Color.White
        Me.datagrid.GroupByBoxInfoText = "Spaltenüberschrift hierhin ziehen, um nach dieser Spalte zu gruppieren"
        Me.datagrid.GroupByBoxVisible = False
        Me.datagrid.Location = New System.Drawing.Point(8, 8)
        Me.datagrid.Name = "datagrid"
        Me.datagrid.SelectionMode = Janus.Windows.GridEX.SelectionMode.SingleSelection
        Me.datagrid.Size = New System.Drawing.Size(536, 221)
        Me.datagrid.TabIndex = 17
        '
        'btn_new
        '
        Me.btn_new.Location = New System.Drawing.Point(8, 240)
        Me.btn_new.Name = "btn_new"
        Me.btn_new.Size = New System.Drawing.Size(80, 24)
        Me.btn_new.TabIndex = 18
        Me.btn_new.Text = "Neu"
        '
        'brn_edit
        '
        Me.brn_edit.Location = New System.Drawing.Point(96, 240)
        Me.brn_edit.Name = "brn_edit"
        Me.brn_edit.Size = New System.Drawing.Size(80, 24)
        Me.brn_edit.TabIndex = 19
        Me.brn_edit.Text = "Bearbeiten"
        '
        'btn_delete
        '
        Me.btn_delete.Location = New System.Drawing.Point(184, 240)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(80, 24)
        Me.btn_delete.TabIndex = 20
        Me.btn_delete.Text = "Löschen"
        '
        'frm_groups
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(554, 271)
        Me.Controls.Add(Me.btn_delete)
        Me.Controls.Add(Me.brn_edit)
        Me.Controls.Add(Me.btn_new)
        Me.Controls.Add(Me.datagrid)
        Me.Controls.Add(Me.btn_cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_groups"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulargruppen"
        CType(Me.datagrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
