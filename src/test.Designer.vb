<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class test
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

    'Windows Form Designer generated code
    Friend WithEvents list_all_sql_fields As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmb_operator As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radio_wert As System.Windows.Forms.RadioButton
    Friend WithEvents radio_field As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txt_sql As System.Windows.Forms.TextBox
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Tab_spalten As System.Windows.Forms.TabPage
    Friend WithEvents grid1 As System.Windows.Forms.DataGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents table_list As System.Windows.Forms.ListBox
    Friend WithEvents field_list As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmb_connection As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sql_field_list As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd_removefield As System.Windows.Forms.Button
    Friend WithEvents cmd_addfield As System.Windows.Forms.Button
    Friend WithEvents Tab_criteria As System.Windows.Forms.TabPage
    Friend WithEvents Tab_data_view As System.Windows.Forms.TabPage
    Friend WithEvents btn_generate As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txt_sql = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.radio_field = New System.Windows.Forms.RadioButton
        Me.radio_wert = New System.Windows.Forms.RadioButton
        Me.cmb_operator = New System.Windows.Forms.ComboBox
        Me.list_all_sql_fields = New System.Windows.Forms.CheckedListBox
        Me.grid1 = New System.Windows.Forms.DataGrid
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.Tab_spalten = New System.Windows.Forms.TabPage
        Me.field_list = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.table_list = New System.Windows.Forms.ListBox
        Me.cmb_connection = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.sql_field_list = New System.Windows.Forms.ListBox
        Me.cmd_addfield = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmd_removefield = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Tab_criteria = New System.Windows.Forms.TabPage
        Me.btn_generate = New System.Windows.Forms.Button
        Me.Tab_data_view = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox1.SuspendLayout()
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.Tab_spalten.SuspendLayout()
        Me.Tab_criteria.SuspendLayout()
        Me.Tab_data_view.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt_sql
        '
        Me.txt_sql.Location = New System.Drawing.Point(96, 216)
        Me.txt_sql.Multiline = True
        Me.txt_sql.Name = "txt_sql"
        Me.txt_sql.Size = New System.Drawing.Size(568, 112)
        Me.txt_sql.TabIndex = 3
        Me.txt_sql.Text = "TextBox2"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.radio_field)
        Me.GroupBox1.Controls.Add(Me.radio_wert)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(328, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 168)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Criteria"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(128, 72)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox2.TabIndex = 5
        Me.ComboBox2.Text = "ComboBox2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(8, 72)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = "Spalte Wert :"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(128, 120)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox1.TabIndex = 3
        Me.ComboBox1.Text = "ComboBox1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(128, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(192, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "TextBox1"
        '
        'radio_field
        '
        Me.radio_field.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radio_field.Location = New System.Drawing.Point(8, 120)
        Me.radio_field.Name = "radio_field"
        Me.radio_field.Size = New System.Drawing.Size(64, 24)
        Me.radio_field.TabIndex = 1
        Me.radio_field.Text = "Spalte :"
        '
        'radio_wert
        '
        Me.radio_wert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radio_wert.Location = New System.Drawing.Point(8, 24)
        Me.radio_wert.Name = "radio_wert"
        Me.radio_wert.Size = New System.Drawing.Size(64, 16)
        Me.radio_wert.TabIndex = 0
        Me.radio_wert.Text = "Wert :"
        '
        'cmb_operator
        '
        Me.cmb_operator.Location = New System.Drawing.Point(328, 8)
        Me.cmb_operator.Name = "cmb_operator"
        Me.cmb_operator.Size = New System.Drawing.Size(144, 21)
        Me.cmb_operator.TabIndex = 1
        Me.cmb_operator.Text = "operator"
        '
        'list_all_sql_fields
        '
        Me.list_all_sql_fields.Location = New System.Drawing.Point(8, 8)
        Me.list_all_sql_fields.Name = "list_all_sql_fields"
        Me.list_all_sql_fields.Size = New System.Drawing.Size(312, 199)
        Me.list_all_sql_fields.TabIndex = 0
        '
        'grid1
        '
        Me.grid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid1.CaptionText = "Data View"
        Me.grid1.DataMember = ""
        Me.grid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grid1.Location = New System.Drawing.Point(8, 8)
        Me.grid1.Name = "grid1"
        Me.grid1.Size = New System.Drawing.Size(664, 320)
        Me.grid1.TabIndex = 0
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl.Controls.Add(Me.Tab_spalten)
        Me.TabControl.Controls.Add(Me.Tab_criteria)
        Me.TabControl.Controls.Add(Me.Tab_data_view)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.HotTrack = True
        Me.TabControl.Location = New System.Drawing.Point(8, 8)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(688, 368)
        Me.TabControl.TabIndex = 32
        '
        'Tab_spalten
        '
        Me.Tab_spalten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab_spalten.Controls.Add(Me.field_list)
        Me.Tab_spalten.Controls.Add(Me.Label1)
        Me.Tab_spalten.Controls.Add(Me.table_list)
        Me.Tab_spalten.Controls.Add(Me.cmb_connection)
        Me.Tab_spalten.Controls.Add(Me.Label2)
        Me.Tab_spalten.Controls.Add(Me.Button1)
        Me.Tab_spalten.Controls.Add(Me.Button2)
        Me.Tab_spalten.Controls.Add(Me.sql_field_list)
        Me.Tab_spalten.Controls.Add(Me.cmd_addfield)
        Me.Tab_spalten.Controls.Add(Me.Label3)
        Me.Tab_spalten.Controls.Add(Me.cmd_removefield)
        Me.Tab_spalten.Controls.Add(Me.Label4)
        Me.Tab_spalten.Cursor = System.Windows.Forms.Cursors.Default
        Me.Tab_spalten.Location = New System.Drawing.Point(4, 25)
        Me.Tab_spalten.Name = "Tab_spalten"
        Me.Tab_spalten.Size = New System.Drawing.Size(680, 339)
        Me.Tab_spalten.TabIndex = 0
        Me.Tab_spalten.Tag = "spalten"
        Me.Tab_spalten.Text = "Tabelle Spalten"
        '
        'field_list
        '
        Me.field_list.Cursor = System.Windows.Forms.Cursors.Hand
        Me.field_list.Location = New System.Drawing.Point(168, 88)
        Me.field_list.Name = "field_list"
        Me.field_list.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.field_list.Size = New System.Drawing.Size(144, 173)
        Me.field_list.Sorted = True
        Me.field_list.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 23)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Tabellen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'table_list
        '
        Me.table_list.Cursor = System.Windows.Forms.Cursors.Hand
        Me.table_list.Location = New System.Drawing.Point(8, 88)
        Me.table_list.Name = "table_list"
        Me.table_list.Size = New System.Drawing.Size(144, 212)
        Me.table_list.Sorted = True
        Me.table_list.TabIndex = 14
        '
        'cmb_connection
        '
        Me.cmb_connection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmb_connection.ItemHeight = 13
        Me.cmb_connection.Location = New System.Drawing.Point(80, 8)
        Me.cmb_connection.Name = "cmb_connection"
        Me.cmb_connection.Size = New System.Drawing.Size(168, 21)
        Me.cmb_connection.Sorted = True
        Me.cmb_connection.TabIndex = 24
        Me.cmb_connection.Text = "cmb_connection"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(168, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 23)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Tabelle Spalten"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Location = New System.Drawing.Point(256, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Test"
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Location = New System.Drawing.Point(336, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Button2"
        Me.Button2.Visible = False
        '
        'sql_field_list
        '
        Me.sql_field_list.Cursor = System.Windows.Forms.Cursors.Hand
        Me.sql_field_list.Location = New System.Drawing.Point(328, 88)
        Me.sql_field_list.Name = "sql_field_list"
        Me.sql_field_list.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.sql_field_list.Size = New System.Drawing.Size(144, 173)
        Me.sql_field_list.Sorted = True
        Me.sql_field_list.TabIndex = 20
        '
        'cmd_addfield
        '
        Me.cmd_addfield.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_addfield.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd_addfield.Location = New System.Drawing.Point(168, 272)
        Me.cmd_addfield.Name = "cmd_addfield"
        Me.cmd_addfield.Size = New System.Drawing.Size(144, 32)
        Me.cmd_addfield.TabIndex = 22
        Me.cmd_addfield.Text = "Spalte Einfügen"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "DB Quelle"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_removefield
        '
        Me.cmd_removefield.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_removefield.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd_removefield.Location = New System.Drawing.Point(328, 272)
        Me.cmd_removefield.Name = "cmd_removefield"
        Me.cmd_removefield.Size = New System.Drawing.Size(144, 32)
        Me.cmd_removefield.TabIndex = 23
        Me.cmd_removefield.Text = "Spalte Löschen"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(328, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 23)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "SQL Select Spalten"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tab_criteria
        '
        Me.Tab_criteria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab_criteria.Controls.Add(Me.btn_generate)
        Me.Tab_criteria.Controls.Add(Me.cmb_operator)
        Me.Tab_criteria.Controls.Add(Me.list_all_sql_fields)
        Me.Tab_criteria.Controls.Add(Me.txt_sql)
        Me.Tab_criteria.Controls.Add(Me.GroupBox1)
        Me.Tab_criteria.Cursor = System.Windows.Forms.Cursors.Default
        Me.Tab_criteria.Location = New System.Drawing.Point(4, 25)
        Me.Tab_criteria.Name = "Tab_criteria"
        Me.Tab_criteria.Size = New System.Drawing.Size(680, 339)
        Me.Tab_criteria.TabIndex = 1
        Me.Tab_criteria.Tag = "criteria"
        Me.Tab_criteria.Text = "       Criteria       "
        '
        'btn_generate
        '
        Me.btn_generate.Location = New System.Drawing.Point(8, 216)
        Me.btn_generate.Name = "btn_generate"
        Me.btn_generate.Size = New System.Drawing.Size(80, 40)
        Me.btn_generate.TabIndex = 4
        Me.btn_generate.Text = "Generate SQL"
        '
        'Tab_data_view
        '
        Me.Tab_data_view.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab_data_view.Controls.Add(Me.grid1)
        Me.Tab_data_view.Cursor = System.Windows.Forms.Cursors.Default
        Me.Tab_data_view.Location = New System.Drawing.Point(4, 25)
        Me.Tab_data_view.Name = "Tab_data_view"
        Me.Tab_data_view.Size = New System.Drawing.Size(680, 339)
        Me.Tab_data_view.TabIndex = 2
        Me.Tab_data_view.Tag = "datagrid"
        Me.Tab_data_view.Text = "Data View"
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(680, 339)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        '
        'test
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(696, 381)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "test"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "test"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.Tab_spalten.ResumeLayout(False)
        Me.Tab_criteria.ResumeLayout(False)
        Me.Tab_data_view.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
