<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class my_container
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents txb_box As System.Windows.Forms.GroupBox
    Public WithEvents radio_fachbereit As System.Windows.Forms.RadioButton
    Public WithEvents radio_keine As System.Windows.Forms.RadioButton
    Public WithEvents LBox As System.Windows.Forms.ListBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txt_content As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txt_title As System.Windows.Forms.TextBox
    Public WithEvents check_ja_nein As System.Windows.Forms.CheckBox
    Public WithEvents cmb_default As System.Windows.Forms.ComboBox
    Public WithEvents radio_default As System.Windows.Forms.RadioButton
    Public WithEvents rb_free As System.Windows.Forms.RadioButton
    Public WithEvents rb_should As System.Windows.Forms.RadioButton
    Public WithEvents rb_must As System.Windows.Forms.RadioButton
    Public WithEvents box_behaviour As System.Windows.Forms.GroupBox
    Friend WithEvents CC As System.Windows.Forms.ContainerControl
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.txb_box = New System.Windows.Forms.GroupBox
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.CC = New System.Windows.Forms.ContainerControl
        Me.cmb_default = New System.Windows.Forms.ComboBox
        Me.radio_fachbereit = New System.Windows.Forms.RadioButton
        Me.radio_keine = New System.Windows.Forms.RadioButton
        Me.radio_default = New System.Windows.Forms.RadioButton
        Me.LBox = New System.Windows.Forms.ListBox
        Me.check_ja_nein = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_content = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_title = New System.Windows.Forms.TextBox
        Me.box_behaviour = New System.Windows.Forms.GroupBox
        Me.rb_must = New System.Windows.Forms.RadioButton
        Me.rb_should = New System.Windows.Forms.RadioButton
        Me.rb_free = New System.Windows.Forms.RadioButton
        Me.txb_box.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.box_behaviour.SuspendLayout()
        Me.SuspendLayout()
        '
        'txb_box
        '
        Me.txb_box.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txb_box.Controls.Add(Me.GridEX1)
        Me.txb_box.Controls.Add(Me.CC)
        Me.txb_box.Controls.Add(Me.cmb_default)
        Me.txb_box.Controls.Add(Me.radio_fachbereit)
        Me.txb_box.Controls.Add(Me.radio_keine)
        Me.txb_box.Controls.Add(Me.radio_default)
        Me.txb_box.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txb_box.Location = New System.Drawing.Point(12, 104)
        Me.txb_box.Name = "txb_box"
        Me.txb_box.Size = New System.Drawing.Size(768, 344)
        Me.txb_box.TabIndex = 20
        Me.txb_box.TabStop = False
        Me.txb_box.Text = " Textbaustein  "
        '
        'GridEX1
        '
        Me.GridEX1.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.SingleCell
        GridEXLayout1.LayoutString = "<GridEXLayoutData><FormatStyles Collection=""true""><Style0 ID=""azure""><BackColo" & _
            "r>Azure</BackColor><Key>azure</Key></Style0><Style1 ID=""gray""><BackColor>Gray<" & _
            "/BackColor><Key>gray</Key></Style1></FormatStyles></GridEXLayoutData>"
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.Location = New System.Drawing.Point(208, 72)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.SelectedFormatStyle.BackColor = System.Drawing.Color.Brown
        Me.GridEX1.Size = New System.Drawing.Size(528, 248)
        Me.GridEX1.TabIndex = 15
        '
        'CC
        '
        Me.CC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CC.BackColor = System.Drawing.SystemColors.Info
        Me.CC.Location = New System.Drawing.Point(3, 56)
        Me.CC.Name = "CC"
        Me.CC.Size = New System.Drawing.Size(157, 280)
        Me.CC.TabIndex = 14
        Me.CC.Text = "ContainerControl1"
        '
        'cmb_default
        '
        Me.cmb_default.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_default.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_default.Enabled = False
        Me.cmb_default.Location = New System.Drawing.Point(144, 24)
        Me.cmb_default.Name = "cmb_default"
        Me.cmb_default.Size = New System.Drawing.Size(496, 24)
        Me.cmb_default.TabIndex = 13
        '
        'radio_fachbereit
        '
        Me.radio_fachbereit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radio_fachbereit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radio_fachbereit.Location = New System.Drawing.Point(656, 24)
        Me.radio_fachbereit.Name = "radio_fachbereit"
        Me.radio_fachbereit.TabIndex = 2
        Me.radio_fachbereit.Text = "Fachbereit"
        '
        'radio_keine
        '
        Me.radio_keine.Checked = True
        Me.radio_keine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radio_keine.Location = New System.Drawing.Point(16, 24)
        Me.radio_keine.Name = "radio_keine"
        Me.radio_keine.Size = New System.Drawing.Size(72, 24)
        Me.radio_keine.TabIndex = 0
        Me.radio_keine.TabStop = True
        Me.radio_keine.Text = "Keine"
        '
        'radio_default
        '
        Me.radio_default.Location = New System.Drawing.Point(120, 24)
        Me.radio_default.Name = "radio_default"
        Me.radio_default.Size = New System.Drawing.Size(16, 24)
        Me.radio_default.TabIndex = 0
        '
        'LBox
        '
        Me.LBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBox.Location = New System.Drawing.Point(760, 88)
        Me.LBox.Name = "LBox"
        Me.LBox.Size = New System.Drawing.Size(24, 30)
        Me.LBox.TabIndex = 21
        Me.LBox.Visible = False
        '
        'check_ja_nein
        '
        Me.check_ja_nein.Location = New System.Drawing.Point(360, 72)
        Me.check_ja_nein.Name = "check_ja_nein"
        Me.check_ja_nein.Size = New System.Drawing.Size(88, 24)
        Me.check_ja_nein.TabIndex = 19
        Me.check_ja_nein.Text = "Ja/Nein"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(296, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 23)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Wert :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(296, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 23)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Inhalt :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_content
        '
        Me.txt_content.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_content.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_content.Location = New System.Drawing.Point(360, 40)
        Me.txt_content.Multiline = True
        Me.txt_content.Name = "txt_content"
        Me.txt_content.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_content.Size = New System.Drawing.Size(272, 56)
        Me.txt_content.TabIndex = 16
        Me.txt_content.Text = "txt_content"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(296, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 23)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Titel :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_title
        '
        Me.txt_title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_title.Location = New System.Drawing.Point(360, 8)
        Me.txt_title.Name = "txt_title"
        Me.txt_title.Size = New System.Drawing.Size(272, 22)
        Me.txt_title.TabIndex = 14
        Me.txt_title.Text = "txt_title"
        '
        'box_behaviour
        '
        Me.box_behaviour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.box_behaviour.Controls.Add(Me.rb_must)
        Me.box_behaviour.Controls.Add(Me.rb_should)
        Me.box_behaviour.Controls.Add(Me.rb_free)
        Me.box_behaviour.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.box_behaviour.ForeColor = System.Drawing.Color.Blue
        Me.box_behaviour.Location = New System.Drawing.Point(644, 8)
        Me.box_behaviour.Name = "box_behaviour"
        Me.box_behaviour.Size = New System.Drawing.Size(136, 96)
        Me.box_behaviour.TabIndex = 22
        Me.box_behaviour.TabStop = False
        Me.box_behaviour.Text = "Behaviour"
        '
        'rb_must
        '
        Me.rb_must.ForeColor = System.Drawing.Color.Red
        Me.rb_must.Location = New System.Drawing.Point(16, 72)
        Me.rb_must.Name = "rb_must"
        Me.rb_must.Size = New System.Drawing.Size(104, 16)
        Me.rb_must.TabIndex = 2
        Me.rb_must.Tag = "2"
        Me.rb_must.Text = "Pflicht"
        '
        'rb_should
        '
        Me.rb_should.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rb_should.Location = New System.Drawing.Point(16, 48)
        Me.rb_should.Name = "rb_should"
        Me.rb_should.Size = New System.Drawing.Size(104, 16)
        Me.rb_should.TabIndex = 1
        Me.rb_should.Tag = "1"
        Me.rb_should.Text = "Opzional"
        '
        'rb_free
        '
        Me.rb_free.Checked = True
        Me.rb_free.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rb_free.Location = New System.Drawing.Point(16, 24)
        Me.rb_free.Name = "rb_free"
        Me.rb_free.Size = New System.Drawing.Size(104, 16)
        Me.rb_free.TabIndex = 0
        Me.rb_free.TabStop = True
        Me.rb_free.Tag = "0"
        Me.rb_free.Text = "Frei"
        '
        'my_container
        '
        Me.Controls.Add(Me.box_behaviour)
        Me.Controls.Add(Me.txb_box)
        Me.Controls.Add(Me.LBox)
        Me.Controls.Add(Me.check_ja_nein)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_content)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_title)
        Me.Name = "my_container"
        Me.Size = New System.Drawing.Size(792, 464)
        Me.txb_box.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.box_behaviour.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
