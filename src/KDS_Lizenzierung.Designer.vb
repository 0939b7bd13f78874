<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KDS_Lizenzierung
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_produktcode As System.Windows.Forms.TextBox
    Friend WithEvents txt_kundennr As System.Windows.Forms.TextBox
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents list_packete As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmd_test As System.Windows.Forms.Button
    Friend WithEvents txt_test As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(KDS_Lizenzierung))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_produktcode = New System.Windows.Forms.TextBox
        Me.txt_kundennr = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.list_packete = New System.Windows.Forms.CheckedListBox
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.cmd_test = New System.Windows.Forms.Button
        Me.txt_test = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Produktcode"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_produktcode
        '
        Me.txt_produktcode.BackColor = System.Drawing.Color.White
        Me.txt_produktcode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_produktcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_produktcode.Location = New System.Drawing.Point(88, 8)
        Me.txt_produktcode.Name = "txt_produktcode"
        Me.txt_produktcode.Size = New System.Drawing.Size(160, 20)
        Me.txt_produktcode.TabIndex = 1
        Me.txt_produktcode.Text = ""
        '
        'txt_kundennr
        '
        Me.txt_kundennr.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_kundennr.Location = New System.Drawing.Point(88, 40)
        Me.txt_kundennr.MaxLength = 10
        Me.txt_kundennr.Name = "txt_kundennr"
        Me.txt_kundennr.Size = New System.Drawing.Size(160, 20)
        Me.txt_kundennr.TabIndex = 2
        Me.txt_kundennr.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kunden Nr."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'list_packete
        '
        Me.list_packete.CheckOnClick = True
        Me.list_packete.Location = New System.Drawing.Point(16, 112)
        Me.list_packete.Name = "list_packete"
        Me.list_packete.Size = New System.Drawing.Size(360, 199)
        Me.list_packete.TabIndex = 3
        Me.list_packete.UseTabStops = False
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(288, 368)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(88, 24)
        Me.cmd_cancel.TabIndex = 6
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'cmd_test
        '
        Me.cmd_test.Location = New System.Drawing.Point(16, 320)
        Me.cmd_test.Name = "cmd_test"
        Me.cmd_test.Size = New System.Drawing.Size(136, 32)
        Me.cmd_test.TabIndex = 4
        Me.cmd_test.Text = "Lizenzcode generieren"
        '
        'txt_test
        '
        Me.txt_test.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_test.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_test.Location = New System.Drawing.Point(168, 328)
        Me.txt_test.MaxLength = 20
        Me.txt_test.Name = "txt_test"
        Me.txt_test.Size = New System.Drawing.Size(160, 22)
        Me.txt_test.TabIndex = 5
        Me.txt_test.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(352, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Wählen Sie die Textbausteinpackete aus:"
        '
        'KDS_Lizenzierung
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(386, 399)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_test)
        Me.Controls.Add(Me.txt_kundennr)
        Me.Controls.Add(Me.txt_produktcode)
        Me.Controls.Add(Me.cmd_test)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.list_packete)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KDS_Lizenzierung"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dortebex Berichte Lizenzierung"
        Me.ResumeLayout(False)

    End Sub

End Class
