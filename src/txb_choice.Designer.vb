Partial Public Class txb_choice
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents cmb_status As MyMultiColumnCombo
    Friend WithEvents txt_date As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_owner_version As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_user_version As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_description As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents cmb_autor As MyMultiColumnCombo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents form_group As System.Windows.Forms.CheckedListBox
    Friend WithEvents fach_group As System.Windows.Forms.CheckedListBox
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(txb_choice))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmb_status = New MyMultiColumnCombo
        Me.txt_date = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_owner_version = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_user_version = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_description = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_name = New System.Windows.Forms.TextBox
        Me.cmb_autor = New MyMultiColumnCombo
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.form_group = New System.Windows.Forms.CheckedListBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.fach_group = New System.Windows.Forms.CheckedListBox
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(592, 320)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmb_status)
        Me.TabPage1.Controls.Add(Me.txt_date)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txt_owner_version)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txt_user_version)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txt_description)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txt_name)
        Me.TabPage1.Controls.Add(Me.cmb_autor)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(584, 294)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Allgemein"
        '
        'cmb_status
        '
        Me.cmb_status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_status.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_status.ComboStyle = Janus.Windows.GridEX.ComboStyle.DropDownList
        Me.cmb_status.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1"">" & _
        "<DataMember>desc</DataMember><Key>Column1</Key><Position>0</Position></Column0>" & _
        "</Columns><GroupCondition ID="""" /></RootTable><WatermarkImage /><Font>Microsof" & _
        "t Sans Serif, 8.25pt</Font><AllowEdit>False</AllowEdit><ColumnAutoResize>True</C" & _
        "olumnAutoResize><ColumnHeaders>False</ColumnHeaders><ExpandableGroups>False</Ex" & _
        "pandableGroups><GroupByBoxVisible>False</GroupByBoxVisible><HideSelection>Highli" & _
        "ght</HideSelection><DisplayMember>DisplayMember</DisplayMember><ValueMember>ID<" & _
        "/ValueMember></GridEXLayoutData>"
        Me.cmb_status.DesignTimeLayout = GridEXLayout1
        Me.cmb_status.DisplayMember = "DisplayMember"
        Me.cmb_status.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_status.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmb_status.Location = New System.Drawing.Point(144, 224)
        Me.cmb_status.Name = "cmb_status"
        Me.cmb_status.Size = New System.Drawing.Size(168, 19)
        Me.cmb_status.TabIndex = 6
        Me.cmb_status.ValueMember = "ID"
        '
        'txt_date
        '
        Me.txt_date.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_date.Enabled = False
        Me.txt_date.Location = New System.Drawing.Point(144, 256)
        Me.txt_date.MaxLength = 100
        Me.txt_date.Name = "txt_date"
        Me.txt_date.Size = New System.Drawing.Size(72, 20)
        Me.txt_date.TabIndex = 7
        Me.txt_date.Text = ""
        '
        'Label6
        '
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label6.Location = New System.Drawing.Point(32, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 24)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Datum"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_owner_version
        '
        Me.txt_owner_version.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_owner_version.Enabled = False
        Me.txt_owner_version.Location = New System.Drawing.Point(144, 192)
        Me.txt_owner_version.MaxLength = 100
        Me.txt_owner_version.Name = "txt_owner_version"
        Me.txt_owner_version.Size = New System.Drawing.Size(48, 20)
        Me.txt_owner_version.TabIndex = 5
        Me.txt_owner_version.Text = ""
        '
        'Label5
        '
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Location = New System.Drawing.Point(32, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 24)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Herstellerversion"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_user_version
        '
        Me.txt_user_version.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_user_version.Location = New System.Drawing.Point(144, 160)
        Me.txt_user_version.MaxLength = 100
        Me.txt_user_version.Name = "txt_user_version"
        Me.txt_user_version.Size = New System.Drawing.Size(48, 20)
        Me.txt_user_version.TabIndex = 4
        Me.txt_user_version.Text = ""
        '
        'Label4
        '
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Location = New System.Drawing.Point(32, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 24)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Kundenversion"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Location = New System.Drawing.Point(32, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 24)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Status"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label2.Location = New System.Drawing.Point(32, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 24)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Autor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_description
        '
        Me.txt_description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_description.Location = New System.Drawing.Point(144, 71)
        Me.txt_description.MaxLength = 100
        Me.txt_description.Multiline = True
        Me.txt_description.Name = "txt_description"
        Me.txt_description.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_description.Size = New System.Drawing.Size(360, 49)
        Me.txt_description.TabIndex = 2
        Me.txt_description.Text = ""
        '
        'Label1
        '
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(32, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 24)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Beschreibung"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_name
        '
        Me.txt_name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_name.BackColor = System.Drawing.SystemColors.Info
        Me.txt_name.Location = New System.Drawing.Point(144, 39)
        Me.txt_name.MaxLength = 100
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(360, 20)
        Me.txt_name.TabIndex = 1
        Me.txt_name.Text = ""
        '
        'cmb_autor
        '
        Me.cmb_autor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_autor.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_autor.ComboStyle = Janus.Windows.GridEX.ComboStyle.DropDownList
        Me.cmb_autor.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = "<GridEXLayoutData><RootTable><Columns Collection=""true""><Column0 ID=""Column1"">" & _
        "<DataMember>name</DataMember><Key>Column1</Key><Position>0</Position></Column0>" & _
        "</Columns><GroupCondition ID="""" /><HeaderLines>10</HeaderLines><RowHeaderWidth" & _
        ">0</RowHeaderWidth></RootTable><HeaderFormatStyle><Appearance>Sunken</Appearance" & _
        "><PredefinedStyle>HeaderFormatStyle</PredefinedStyle></HeaderFormatStyle><Waterm" & _
        "arkImage /><Font>Microsoft Sans Serif, 8.25pt</Font><AllowEdit>False</AllowEdit>" & _
        "<ColumnAutoResize>True</ColumnAutoResize><ColumnHeaders>False</ColumnHeaders><E" & _
        "xpandableGroups>False</ExpandableGroups><GroupByBoxVisible>False</GroupByBoxVisi" & _
        "ble><HideSelection>Highlight</HideSelection><DisplayMember>DisplayMember</Displa" & _
        "yMember><ValueMember>ID</ValueMember></GridEXLayoutData>"
        Me.cmb_autor.DesignTimeLayout = GridEXLayout2
        Me.cmb_autor.DisplayMember = "DisplayMember"
        Me.cmb_autor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_autor.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmb_autor.Location = New System.Drawing.Point(144, 128)
        Me.cmb_autor.Name = "cmb_autor"
        Me.cmb_autor.Size = New System.Drawing.Size(360, 19)
        Me.cmb_autor.TabIndex = 3
        Me.cmb_autor.ValueMember = "ID"
        '
        'Label7
        '
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label7.Location = New System.Drawing.Point(32, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 24)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.form_group)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(584, 294)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Zuordnung zu Formulargruppen"
        '
        'form_group
        '
        Me.form_group.CheckOnClick = True
        Me.form_group.Location = New System.Drawing.Point(168, 32)
        Me.form_group.Name = "form_group"
        Me.form_group.Size = New System.Drawing.Size(216, 244)
        Me.form_group.Sorted = True
        Me.form_group.TabIndex = 0
        Me.form_group.UseTabStops = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.fach_group)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(584, 294)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Zuordnung zu Fachbereichen"
        '
        'fach_group
        '
        Me.fach_group.CheckOnClick = True
        Me.fach_group.Location = New System.Drawing.Point(168, 32)
        Me.fach_group.Name = "fach_group"
        Me.fach_group.Size = New System.Drawing.Size(216, 244)
        Me.fach_group.Sorted = True
        Me.fach_group.TabIndex = 1
        Me.fach_group.UseTabStops = False
        '
        'btn_cancel
        '
        Me.btn_cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(496, 328)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(88, 24)
        Me.btn_cancel.TabIndex = 9
        Me.btn_cancel.Text = "Abbrechen"
        '
        'btn_ok
        '
        Me.btn_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ok.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ok.Location = New System.Drawing.Point(400, 328)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(88, 24)
        Me.btn_ok.TabIndex = 8
        Me.btn_ok.Text = "OK"
        '
        'txb_choice
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(594, 359)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "txb_choice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Neue Textbaustein"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
