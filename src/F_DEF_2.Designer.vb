<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_DEF_2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEX1_Layout_0 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridEX1
        '
        Me.GridEX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        GridEX1_Layout_0.LayoutString = "<GridEXLayoutData><RootTable><GroupCondition ID="""" /></RootTable><FormatStyles " & _
            "Collection=""true""><Style0 ID=""selected""><BackColor>192, 192, 255</BackColor><Key>se" & _
            "lected</Key></Style0><Style1 ID=""unselected""><BackColor>White</BackColor><Key>unselect" & _
            "ed</Key></Style1></FormatStyles></GridEXLayoutData>"
        Me.GridEX1.DesignTimeLayout = GridEX1_Layout_0
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEX1.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Light
        Me.GridEX1.GroupByBoxInfoText = "Spaltenüberschrift hierhin ziehen, um nach dieser Spalte zu gruppieren"
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 8)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(368, 168)
        Me.GridEX1.TabIndex = 2
        '
        'F_DEF_2
        '
        Me.Controls.Add(Me.GridEX1)
        Me.Name = "F_DEF_2"
        Me.Size = New System.Drawing.Size(384, 184)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
