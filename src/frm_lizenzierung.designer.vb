<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Lizenzierung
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_produktcode As System.Windows.Forms.TextBox
    Friend WithEvents txt_kundennr As System.Windows.Forms.TextBox
    Friend WithEvents txt_lizenzcode As System.Windows.Forms.TextBox
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents list_packete As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_Lizenzierung))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_produktcode = New System.Windows.Forms.TextBox
        Me.txt_kundennr = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_lizenzcode = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.list_packete = New System.Windows.Forms.CheckedListBox
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Produktcode"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_produktcode
        '
        Me.txt_produktcode.BackColor = System.Drawing.Color.White
        Me.txt_produktcode.Enabled = False
        Me.txt_produktcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_produktcode.Location = New System.Drawing.Point(88, 80)
        Me.txt_produktcode.Name = "txt_produktcode"
        Me.txt_produktcode.Size = New System.Drawing.Size(160, 20)
        Me.txt_produktcode.TabIndex = 1
        Me.txt_produktcode.Text = "ProduktCode"
        '
        'txt_kundennr
        '
        Me.txt_kundennr.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_kundennr.Location = New System.Drawing.Point(88, 112)
        Me.txt_kundennr.MaxLength = 10
        Me.txt_kundennr.Name = "txt_kundennr"
        Me.txt_kundennr.Size = New System.Drawing.Size(160, 20)
        Me.txt_kundennr.TabIndex = 3
        Me.txt_kundennr.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kunden Nr."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_lizenzcode
        '
        Me.txt_lizenzcode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_lizenzcode.Location = New System.Drawing.Point(88, 400)
        Me.txt_lizenzcode.MaxLength = 20
        Me.txt_lizenzcode.Name = "txt_lizenzcode"
        Me.txt_lizenzcode.Size = New System.Drawing.Size(160, 20)
        Me.txt_lizenzcode.TabIndex = 5
        Me.txt_lizenzcode.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 400)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Lizenzcode"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'list_packete
        '
        Me.list_packete.CheckOnClick = True
        Me.list_packete.Location = New System.Drawing.Point(16, 184)
        Me.list_packete.Name = "list_packete"
        Me.list_packete.Size = New System.Drawing.Size(360, 199)
        Me.list_packete.TabIndex = 6
        Me.list_packete.UseTabStops = False
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(208, 440)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(80, 23)
        Me.cmd_ok.TabIndex = 7
        Me.cmd_ok.Text = "Ok"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(296, 440)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(80, 23)
        Me.cmd_cancel.TabIndex = 8
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(352, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Wählen Sie die Textbausteinpakete aus:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(360, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Bestell-Telefon: 01234 - 56789"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(360, 24)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "E-mail: kontakt@vertrieb.example"
        '
        'Frm_Lizenzierung
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(394, 471)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_lizenzcode)
        Me.Controls.Add(Me.txt_kundennr)
        Me.Controls.Add(Me.txt_produktcode)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.list_packete)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Lizenzierung"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Starke Berichte Lizenzierung"
        Me.ResumeLayout(False)

    End Sub

End Class
