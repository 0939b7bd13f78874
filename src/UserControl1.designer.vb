Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents menu_copy As System.Windows.Forms.MenuItem
    Friend WithEvents txt_code As System.Windows.Forms.TextBox
    Friend WithEvents cmb_input_date As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents popup_menu As System.Windows.Forms.ContextMenu
    Friend WithEvents pan_left_margin As System.Windows.Forms.Panel
    Friend WithEvents btn_code As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Public WithEvents richtext As System.Windows.Forms.RichTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UserControl1))
        Me.richtext = New System.Windows.Forms.RichTextBox
        Me.popup_menu = New System.Windows.Forms.ContextMenu
        Me.menu_copy = New System.Windows.Forms.MenuItem
        Me.Menu_copy_all = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pan_treeview = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_code = New System.Windows.Forms.Button
        Me.txt_code = New System.Windows.Forms.TextBox
        Me.cmd_copy_all = New System.Windows.Forms.Button
        Me.cmd_copy = New System.Windows.Forms.Button
        Me.cmb_input_date = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.pan_left_margin = New System.Windows.Forms.Panel
        Me.pan_treeview.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'richtext
        '
        Me.richtext.AllowDrop = True
        Me.richtext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.richtext.AutoWordSelection = True
        Me.richtext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.richtext.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.richtext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richtext.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.richtext.Location = New System.Drawing.Point(24, 72)
        Me.richtext.Name = "richtext"
        Me.richtext.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.richtext.Size = New System.Drawing.Size(376, 88)
        Me.richtext.TabIndex = 1
        Me.richtext.TabStop = False
        Me.richtext.Text = ""
        '
        'popup_menu
        '
        Me.popup_menu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menu_copy, Me.Menu_copy_all})
        '
        'menu_copy
        '
        Me.menu_copy.Index = 0
        Me.menu_copy.Text = "Übernehmen"
        '
        'Menu_copy_all
        '
        Me.Menu_copy_all.Index = 1
        Me.Menu_copy_all.Text = "Zweig übernehmen"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.Location = New System.Drawing.Point(24, 40)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(368, 24)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "CheckBox1"
        '
        'Splitter1
        '
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(416, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'pan_treeview
        '
        Me.pan_treeview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pan_treeview.Controls.Add(Me.Panel2)
        Me.pan_treeview.Controls.Add(Me.Panel1)
        Me.pan_treeview.Location = New System.Drawing.Point(24, 168)
        Me.pan_treeview.Name = "pan_treeview"
        Me.pan_treeview.Size = New System.Drawing.Size(376, 184)
        Me.pan_treeview.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TreeView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(376, 152)
        Me.Panel2.TabIndex = 3
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.ContextMenu = Me.popup_menu
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(376, 152)
        Me.TreeView1.TabIndex = 6
        Me.TreeView1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btn_code)
        Me.Panel1.Controls.Add(Me.txt_code)
        Me.Panel1.Controls.Add(Me.cmd_copy_all)
        Me.Panel1.Controls.Add(Me.cmd_copy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(376, 32)
        Me.Panel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(216, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Code"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btn_code
        '
        Me.btn_code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_code.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_code.ImageIndex = 6
        Me.btn_code.ImageList = Me.ImageList1
        Me.btn_code.Location = New System.Drawing.Point(352, 0)
        Me.btn_code.Name = "btn_code"
        Me.btn_code.Size = New System.Drawing.Size(24, 30)
        Me.btn_code.TabIndex = 5
        Me.btn_code.TabStop = False
        Me.btn_code.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_code
        '
        Me.txt_code.Location = New System.Drawing.Point(256, 8)
        Me.txt_code.MaxLength = 10
        Me.txt_code.Name = "txt_code"
        Me.txt_code.Size = New System.Drawing.Size(88, 20)
        Me.txt_code.TabIndex = 4
        Me.txt_code.TabStop = False
        Me.txt_code.Text = ""
        '
        'cmd_copy_all
        '
        Me.cmd_copy_all.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_copy_all.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_copy_all.ImageIndex = 5
        Me.cmd_copy_all.ImageList = Me.ImageList1
        Me.cmd_copy_all.Location = New System.Drawing.Point(104, 0)
        Me.cmd_copy_all.Name = "cmd_copy_all"
        Me.cmd_copy_all.Size = New System.Drawing.Size(96, 30)
        Me.cmd_copy_all.TabIndex = 3
        Me.cmd_copy_all.TabStop = False
        Me.cmd_copy_all.Text = "Zweig übern."
        Me.cmd_copy_all.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd_copy
        '
        Me.cmd_copy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_copy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_copy.ImageIndex = 4
        Me.cmd_copy.ImageList = Me.ImageList1
        Me.cmd_copy.Location = New System.Drawing.Point(0, 0)
        Me.cmd_copy.Name = "cmd_copy"
        Me.cmd_copy.Size = New System.Drawing.Size(96, 30)
        Me.cmd_copy.TabIndex = 2
        Me.cmd_copy.TabStop = False
        Me.cmd_copy.Text = "Übernehmen"
        Me.cmd_copy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_input_date
        '
        Me.cmb_input_date.BindableValue = New Date(2006, 5, 4, 0, 0, 0, 0)
        Me.cmb_input_date.CustomFormat = "dd.MM.yyyy"
        Me.cmb_input_date.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        '
        '
        Me.cmb_input_date.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.cmb_input_date.DropDownCalendar.Name = ""
        Me.cmb_input_date.DropDownCalendar.Size = New System.Drawing.Size(164, 167)
        Me.cmb_input_date.DropDownCalendar.TabIndex = 0
        Me.cmb_input_date.Location = New System.Drawing.Point(24, 8)
        Me.cmb_input_date.Name = "cmb_input_date"
        Me.cmb_input_date.Nullable = True
        Me.cmb_input_date.NullButtonText = "Keine"
        Me.cmb_input_date.ShowNullButton = True
        Me.cmb_input_date.Size = New System.Drawing.Size(120, 19)
        Me.cmb_input_date.TabIndex = 12
        Me.cmb_input_date.TodayButtonText = "Heute"
        Me.cmb_input_date.Visible = False
        '
        'pan_left_margin
        '
        Me.pan_left_margin.BackColor = System.Drawing.SystemColors.Control
        Me.pan_left_margin.Location = New System.Drawing.Point(0, 8)
        Me.pan_left_margin.Name = "pan_left_margin"
        Me.pan_left_margin.Size = New System.Drawing.Size(16, 344)
        Me.pan_left_margin.TabIndex = 13
        '
        'UserControl1
        '
        Me.Controls.Add(Me.pan_left_margin)
        Me.Controls.Add(Me.cmb_input_date)
        Me.Controls.Add(Me.pan_treeview)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.richtext)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(416, 368)
        Me.pan_treeview.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Menu_copy_all As System.Windows.Forms.MenuItem
    Public WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pan_treeview As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmd_copy As System.Windows.Forms.Button
    Friend WithEvents cmd_copy_all As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
