Partial Class F_Definition
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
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

    Friend WithEvents p_top As System.Windows.Forms.Panel
    Friend WithEvents sp1 As System.Windows.Forms.Splitter
    Friend WithEvents p_bottom As System.Windows.Forms.Panel
    Friend WithEvents p_left As System.Windows.Forms.Panel
    Friend WithEvents sp2 As System.Windows.Forms.Splitter
    Friend WithEvents p_right As System.Windows.Forms.Panel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Pan_preview As pan_preview
    Friend WithEvents F_DEF_2 As F_DEF_2
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnu_cancel As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_file As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_save As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_save_and_exit As System.Windows.Forms.MenuItem
    Friend WithEvents F_DEF_1 As F_DEF_1
    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer modifiziert werden.  
    'Die Verwendung des Code-Editors zum Bearbeiten ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.p_top = New System.Windows.Forms.Panel
        Me.p_right = New System.Windows.Forms.Panel
        Me.F_DEF_1 = New EndUserDesigner.F_DEF_1
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.sp2 = New System.Windows.Forms.Splitter
        Me.p_left = New System.Windows.Forms.Panel
        Me.Pan_preview = New EndUserDesigner.pan_preview
        Me.sp1 = New System.Windows.Forms.Splitter
        Me.p_bottom = New System.Windows.Forms.Panel
        Me.F_DEF_2 = New EndUserDesigner.F_DEF_2
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnu_file = New System.Windows.Forms.MenuItem
        Me.mnu_save = New System.Windows.Forms.MenuItem
        Me.mnu_save_and_exit = New System.Windows.Forms.MenuItem
        Me.mnu_cancel = New System.Windows.Forms.MenuItem
        Me.p_top.SuspendLayout()
        Me.p_right.SuspendLayout()
        Me.p_left.SuspendLayout()
        Me.p_bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'p_top
        '
        Me.p_top.Controls.Add(Me.p_right)
        Me.p_top.Controls.Add(Me.sp2)
        Me.p_top.Controls.Add(Me.p_left)
        Me.p_top.Dock = System.Windows.Forms.DockStyle.Top
        Me.p_top.Location = New System.Drawing.Point(0, 0)
        Me.p_top.Name = "p_top"
        Me.p_top.Size = New System.Drawing.Size(600, 328)
        Me.p_top.TabIndex = 0
        '
        'p_right
        '
        Me.p_right.Controls.Add(Me.F_DEF_1)
        Me.p_right.Controls.Add(Me.ListBox1)
        Me.p_right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.p_right.Location = New System.Drawing.Point(331, 0)
        Me.p_right.Name = "p_right"
        Me.p_right.Size = New System.Drawing.Size(269, 328)
        Me.p_right.TabIndex = 2
        '
        'F_DEF_1
        '
        Me.F_DEF_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.F_DEF_1.Location = New System.Drawing.Point(8, 72)
        Me.F_DEF_1.Name = "F_DEF_1"
        Me.F_DEF_1.Size = New System.Drawing.Size(256, 232)
        Me.F_DEF_1.TabIndex = 1
        Me.F_DEF_1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(256, 56)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 0
        '
        'sp2
        '
        Me.sp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sp2.Location = New System.Drawing.Point(328, 0)
        Me.sp2.Name = "sp2"
        Me.sp2.Size = New System.Drawing.Size(3, 328)
        Me.sp2.TabIndex = 1
        Me.sp2.TabStop = False
        '
        'p_left
        '
        Me.p_left.BackColor = System.Drawing.SystemColors.Control
        Me.p_left.Controls.Add(Me.Pan_preview)
        Me.p_left.Dock = System.Windows.Forms.DockStyle.Left
        Me.p_left.Location = New System.Drawing.Point(0, 0)
        Me.p_left.Name = "p_left"
        Me.p_left.Size = New System.Drawing.Size(328, 328)
        Me.p_left.TabIndex = 0
        '
        'Pan_preview
        '
        Me.Pan_preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pan_preview.Location = New System.Drawing.Point(0, 0)
        Me.Pan_preview.Name = "Pan_preview"
        Me.Pan_preview.Size = New System.Drawing.Size(328, 328)
        Me.Pan_preview.TabIndex = 0
        '
        'sp1
        '
        Me.sp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sp1.Dock = System.Windows.Forms.DockStyle.Top
        Me.sp1.Location = New System.Drawing.Point(0, 328)
        Me.sp1.Name = "sp1"
        Me.sp1.Size = New System.Drawing.Size(600, 3)
        Me.sp1.TabIndex = 1
        Me.sp1.TabStop = False
        '
        'p_bottom
        '
        Me.p_bottom.Controls.Add(Me.F_DEF_2)
        Me.p_bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.p_bottom.Location = New System.Drawing.Point(0, 331)
        Me.p_bottom.Name = "p_bottom"
        Me.p_bottom.Size = New System.Drawing.Size(600, 122)
        Me.p_bottom.TabIndex = 2
        '
        'F_DEF_2
        '
        Me.F_DEF_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.F_DEF_2.Location = New System.Drawing.Point(0, 0)
        Me.F_DEF_2.Name = "F_DEF_2"
        Me.F_DEF_2.Size = New System.Drawing.Size(600, 122)
        Me.F_DEF_2.TabIndex = 0
        Me.F_DEF_2.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_file})
        '
        'mnu_file
        '
        Me.mnu_file.Index = 0
        Me.mnu_file.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_save, Me.mnu_save_and_exit, Me.mnu_cancel})
        Me.mnu_file.Text = "Datei"
        '
        'mnu_save
        '
        Me.mnu_save.Index = 0
        Me.mnu_save.Text = "Speichern"
        '
        'mnu_save_and_exit
        '
        Me.mnu_save_and_exit.Index = 1
        Me.mnu_save_and_exit.Text = "Speichern und schließen"
        '
        'mnu_cancel
        '
        Me.mnu_cancel.Index = 2
        Me.mnu_cancel.Text = "Abbrechen"
        '
        'F_Definition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 453)
        Me.Controls.Add(Me.p_bottom)
        Me.Controls.Add(Me.sp1)
        Me.Controls.Add(Me.p_top)
        Me.Menu = Me.MainMenu1
        Me.Name = "F_Definition"
        Me.Text = "Feldbeschreibung"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.p_top.ResumeLayout(False)
        Me.p_right.ResumeLayout(False)
        Me.p_left.ResumeLayout(False)
        Me.p_bottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
