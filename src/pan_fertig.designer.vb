<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pan_fertig
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.check_drucken = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radfreigegeben = New System.Windows.Forms.RadioButton
        Me.rad_fertigzurkorrektur = New System.Windows.Forms.RadioButton
        Me.rad_inbearbeitung = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.check_drucken)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(376, 256)
        Me.Panel1.TabIndex = 35
        '
        'check_drucken
        '
        Me.check_drucken.Location = New System.Drawing.Point(32, 224)
        Me.check_drucken.Name = "check_drucken"
        Me.check_drucken.Size = New System.Drawing.Size(240, 16)
        Me.check_drucken.TabIndex = 2
        Me.check_drucken.Text = "Bericht drucken"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radfreigegeben)
        Me.GroupBox1.Controls.Add(Me.rad_fertigzurkorrektur)
        Me.GroupBox1.Controls.Add(Me.rad_inbearbeitung)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 112)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bearbeitungsstatus"
        '
        'radfreigegeben
        '
        Me.radfreigegeben.Location = New System.Drawing.Point(16, 88)
        Me.radfreigegeben.Name = "radfreigegeben"
        Me.radfreigegeben.Size = New System.Drawing.Size(224, 16)
        Me.radfreigegeben.TabIndex = 2
        Me.radfreigegeben.Text = "Freigegeben"
        '
        'rad_fertigzurkorrektur
        '
        Me.rad_fertigzurkorrektur.Location = New System.Drawing.Point(16, 56)
        Me.rad_fertigzurkorrektur.Name = "rad_fertigzurkorrektur"
        Me.rad_fertigzurkorrektur.Size = New System.Drawing.Size(224, 16)
        Me.rad_fertigzurkorrektur.TabIndex = 1
        Me.rad_fertigzurkorrektur.Text = "Fertig zur Korrektur"
        '
        'rad_inbearbeitung
        '
        Me.rad_inbearbeitung.Location = New System.Drawing.Point(16, 24)
        Me.rad_inbearbeitung.Name = "rad_inbearbeitung"
        Me.rad_inbearbeitung.Size = New System.Drawing.Size(224, 24)
        Me.rad_inbearbeitung.TabIndex = 0
        Me.rad_inbearbeitung.Text = "In Bearbeitung"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 56)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Sie haben den Bericht vollständig eingegeben. Sie können jetzt den Bearbeitungsst" & _
            "atus verändern und den Bericht drucken"
        '
        'pan_fertig
        '
        Me.Controls.Add(Me.Panel1)
        Me.Name = "pan_fertig"
        Me.Size = New System.Drawing.Size(376, 256)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents radfreigegeben As System.Windows.Forms.RadioButton
    Friend WithEvents rad_fertigzurkorrektur As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rad_inbearbeitung As System.Windows.Forms.RadioButton
    Friend WithEvents check_drucken As System.Windows.Forms.CheckBox

End Class
