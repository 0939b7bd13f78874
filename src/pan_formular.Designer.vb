<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pan_formular
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb_textbaustein As System.Windows.Forms.ListBox
    Friend WithEvents lbl_formular_group As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbl_formular_version As System.Windows.Forms.Label
    Friend WithEvents lbl_formular_datum As System.Windows.Forms.Label
    Friend WithEvents lbl_formular_autor As System.Windows.Forms.Label
    Friend WithEvents lbl_formular_name As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_4 As System.Windows.Forms.Label
    Friend WithEvents lbl_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb_textbaustein = New System.Windows.Forms.ListBox
        Me.lbl_formular_group = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lbl_formular_version = New System.Windows.Forms.Label
        Me.lbl_formular_datum = New System.Windows.Forms.Label
        Me.lbl_formular_autor = New System.Windows.Forms.Label
        Me.lbl_formular_name = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbl_4 = New System.Windows.Forms.Label
        Me.lbl_3 = New System.Windows.Forms.Label
        Me.lbl_2 = New System.Windows.Forms.Label
        Me.lbl_1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Textbaustein:"
        '
        'lb_textbaustein
        '
        Me.lb_textbaustein.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lb_textbaustein.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.lb_textbaustein.Enabled = False
        Me.lb_textbaustein.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_textbaustein.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lb_textbaustein.HorizontalScrollbar = True
        Me.lb_textbaustein.ItemHeight = 16
        Me.lb_textbaustein.Location = New System.Drawing.Point(16, 224)
        Me.lb_textbaustein.Name = "lb_textbaustein"
        Me.lb_textbaustein.Size = New System.Drawing.Size(296, 84)
        Me.lb_textbaustein.Sorted = True
        Me.lb_textbaustein.TabIndex = 28
        Me.lb_textbaustein.TabStop = False
        '
        'lbl_formular_group
        '
        Me.lbl_formular_group.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_formular_group.Location = New System.Drawing.Point(96, 104)
        Me.lbl_formular_group.Name = "lbl_formular_group"
        Me.lbl_formular_group.Size = New System.Drawing.Size(224, 24)
        Me.lbl_formular_group.TabIndex = 27
        Me.lbl_formular_group.Text = "Group"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 24)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Group:"
        '
        'lbl_formular_version
        '
        Me.lbl_formular_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_formular_version.Location = New System.Drawing.Point(96, 168)
        Me.lbl_formular_version.Name = "lbl_formular_version"
        Me.lbl_formular_version.Size = New System.Drawing.Size(72, 24)
        Me.lbl_formular_version.TabIndex = 25
        Me.lbl_formular_version.Text = "Version"
        '
        'lbl_formular_datum
        '
        Me.lbl_formular_datum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_formular_datum.Location = New System.Drawing.Point(96, 136)
        Me.lbl_formular_datum.Name = "lbl_formular_datum"
        Me.lbl_formular_datum.Size = New System.Drawing.Size(224, 24)
        Me.lbl_formular_datum.TabIndex = 24
        Me.lbl_formular_datum.Text = "datum"
        '
        'lbl_formular_autor
        '
        Me.lbl_formular_autor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_formular_autor.Location = New System.Drawing.Point(96, 72)
        Me.lbl_formular_autor.Name = "lbl_formular_autor"
        Me.lbl_formular_autor.Size = New System.Drawing.Size(224, 24)
        Me.lbl_formular_autor.TabIndex = 23
        Me.lbl_formular_autor.Text = "Autor"
        '
        'lbl_formular_name
        '
        Me.lbl_formular_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_formular_name.Location = New System.Drawing.Point(96, 40)
        Me.lbl_formular_name.Name = "lbl_formular_name"
        Me.lbl_formular_name.Size = New System.Drawing.Size(224, 24)
        Me.lbl_formular_name.TabIndex = 22
        Me.lbl_formular_name.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 24)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Formular Eigenschaften"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_4
        '
        Me.lbl_4.Location = New System.Drawing.Point(16, 168)
        Me.lbl_4.Name = "lbl_4"
        Me.lbl_4.Size = New System.Drawing.Size(72, 24)
        Me.lbl_4.TabIndex = 20
        Me.lbl_4.Text = "Version:"
        '
        'lbl_3
        '
        Me.lbl_3.Location = New System.Drawing.Point(16, 136)
        Me.lbl_3.Name = "lbl_3"
        Me.lbl_3.Size = New System.Drawing.Size(72, 24)
        Me.lbl_3.TabIndex = 19
        Me.lbl_3.Text = "Datum:"
        '
        'lbl_2
        '
        Me.lbl_2.Location = New System.Drawing.Point(16, 72)
        Me.lbl_2.Name = "lbl_2"
        Me.lbl_2.Size = New System.Drawing.Size(72, 24)
        Me.lbl_2.TabIndex = 18
        Me.lbl_2.Text = "Autor:"
        '
        'lbl_1
        '
        Me.lbl_1.Location = New System.Drawing.Point(16, 40)
        Me.lbl_1.Name = "lbl_1"
        Me.lbl_1.Size = New System.Drawing.Size(72, 24)
        Me.lbl_1.TabIndex = 17
        Me.lbl_1.Text = "Name:"
        '
        'pan_formular
        '
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lb_textbaustein)
        Me.Controls.Add(Me.lbl_formular_group)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lbl_formular_version)
        Me.Controls.Add(Me.lbl_formular_datum)
        Me.Controls.Add(Me.lbl_formular_autor)
        Me.Controls.Add(Me.lbl_formular_name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_4)
        Me.Controls.Add(Me.lbl_3)
        Me.Controls.Add(Me.lbl_2)
        Me.Controls.Add(Me.lbl_1)
        Me.Name = "pan_formular"
        Me.Size = New System.Drawing.Size(328, 320)
        Me.ResumeLayout(False)

    End Sub

End Class
