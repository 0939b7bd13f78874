<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_textbox_def
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_auto As System.Windows.Forms.ComboBox
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents rad_text As System.Windows.Forms.RadioButton
    Friend WithEvents rad_auto As System.Windows.Forms.RadioButton
    Friend WithEvents pan_text As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_title As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents F_DEF_2 As EndUserDesigner.F_DEF_2
    Friend WithEvents cmb_beh As System.Windows.Forms.ComboBox
    Friend WithEvents rad_date As System.Windows.Forms.RadioButton
    Friend WithEvents txt_date_title As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txt_date_title = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.rad_date = New System.Windows.Forms.RadioButton
        Me.pan_text = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.F_DEF_2 = New EndUserDesigner.F_DEF_2
        Me.cmb_beh = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_title = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rad_auto = New System.Windows.Forms.RadioButton
        Me.rad_text = New System.Windows.Forms.RadioButton
        Me.cmb_auto = New System.Windows.Forms.ComboBox
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.pan_text.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_date_title)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.rad_date)
        Me.GroupBox1.Controls.Add(Me.pan_text)
        Me.GroupBox1.Controls.Add(Me.rad_auto)
        Me.GroupBox1.Controls.Add(Me.rad_text)
        Me.GroupBox1.Controls.Add(Me.cmb_auto)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 536)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txt_date_title
        '
        Me.txt_date_title.Location = New System.Drawing.Point(144, 416)
        Me.txt_date_title.Name = "txt_date_title"
        Me.txt_date_title.Size = New System.Drawing.Size(352, 20)
        Me.txt_date_title.TabIndex = 18
        Me.txt_date_title.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 416)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Titel"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rad_date
        '
        Me.rad_date.Location = New System.Drawing.Point(8, 392)
        Me.rad_date.Name = "rad_date"
        Me.rad_date.Size = New System.Drawing.Size(112, 16)
        Me.rad_date.TabIndex = 16
        Me.rad_date.Text = "Eingabedatum"
        '
        'pan_text
        '
        Me.pan_text.Controls.Add(Me.Label3)
        Me.pan_text.Controls.Add(Me.F_DEF_2)
        Me.pan_text.Controls.Add(Me.cmb_beh)
        Me.pan_text.Controls.Add(Me.Label2)
        Me.pan_text.Controls.Add(Me.txt_title)
        Me.pan_text.Controls.Add(Me.Label1)
        Me.pan_text.Location = New System.Drawing.Point(16, 48)
        Me.pan_text.Name = "pan_text"
        Me.pan_text.Size = New System.Drawing.Size(488, 328)
        Me.pan_text.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Zugeordnete Textbausteine"
        '
        'F_DEF_2
        '
        Me.F_DEF_2.Location = New System.Drawing.Point(8, 104)
        Me.F_DEF_2.Name = "F_DEF_2"
        Me.F_DEF_2.Size = New System.Drawing.Size(472, 216)
        Me.F_DEF_2.TabIndex = 18
        '
        'cmb_beh
        '
        Me.cmb_beh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_beh.Items.AddRange(New Object() {"Frei (Feld darf leer gelassen werden)", "Optional (Nachfrage, ob das Feld leer bleiben soll)", "Pflicht (Feld darf nicht leer bleiben)"})
        Me.cmb_beh.Location = New System.Drawing.Point(128, 40)
        Me.cmb_beh.Name = "cmb_beh"
        Me.cmb_beh.Size = New System.Drawing.Size(240, 21)
        Me.cmb_beh.Sorted = True
        Me.cmb_beh.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Eingabepflicht"
        '
        'txt_title
        '
        Me.txt_title.Location = New System.Drawing.Point(128, 8)
        Me.txt_title.Name = "txt_title"
        Me.txt_title.Size = New System.Drawing.Size(352, 20)
        Me.txt_title.TabIndex = 15
        Me.txt_title.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Titel"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rad_auto
        '
        Me.rad_auto.Location = New System.Drawing.Point(8, 472)
        Me.rad_auto.Name = "rad_auto"
        Me.rad_auto.Size = New System.Drawing.Size(176, 24)
        Me.rad_auto.TabIndex = 9
        Me.rad_auto.Text = "Automatisch"
        '
        'rad_text
        '
        Me.rad_text.Checked = True
        Me.rad_text.Location = New System.Drawing.Point(16, 24)
        Me.rad_text.Name = "rad_text"
        Me.rad_text.Size = New System.Drawing.Size(176, 24)
        Me.rad_text.TabIndex = 8
        Me.rad_text.TabStop = True
        Me.rad_text.Text = "Eingabetext"
        '
        'cmb_auto
        '
        Me.cmb_auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_auto.Items.AddRange(New Object() {"Datum", "Seite (nummer)", "Seite (total)", "Uhr"})
        Me.cmb_auto.Location = New System.Drawing.Point(24, 504)
        Me.cmb_auto.Name = "cmb_auto"
        Me.cmb_auto.Size = New System.Drawing.Size(240, 21)
        Me.cmb_auto.Sorted = True
        Me.cmb_auto.TabIndex = 7
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(336, 552)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(88, 24)
        Me.cmd_ok.TabIndex = 10
        Me.cmd_ok.Text = "OK"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(432, 552)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(88, 24)
        Me.cmd_cancel.TabIndex = 9
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'frm_textbox_def
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(536, 583)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frm_textbox_def"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Eigenschaften von Textfeld"
        Me.ControlBox = False
        Me.GroupBox1.ResumeLayout(False)
        Me.pan_text.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
