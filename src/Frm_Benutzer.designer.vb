<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Benutzer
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radio_autor As System.Windows.Forms.RadioButton
    Friend WithEvents radio_schreibkraft As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_kurzname As System.Windows.Forms.TextBox
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents radio_administrator As System.Windows.Forms.RadioButton
    Friend WithEvents check_berichte_schreiben As System.Windows.Forms.CheckBox
    Friend WithEvents check_berichte_freigeben As System.Windows.Forms.CheckBox
    Friend WithEvents check_formulare_bearbeiten As System.Windows.Forms.CheckBox
    Friend WithEvents check_textbausteine_bearbeiten As System.Windows.Forms.CheckBox
    Friend WithEvents check_benutzer_verwaltung As System.Windows.Forms.CheckBox
    Friend WithEvents radio_berichte_keine As System.Windows.Forms.RadioButton
    Friend WithEvents radio_berichte_alle As System.Windows.Forms.RadioButton
    Friend WithEvents radio_berichte_eigene As System.Windows.Forms.RadioButton
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents txt_kennwort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_kennwort_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents check_standard As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_Benutzer))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_kurzname = New System.Windows.Forms.TextBox
        Me.txt_name = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radio_administrator = New System.Windows.Forms.RadioButton
        Me.radio_schreibkraft = New System.Windows.Forms.RadioButton
        Me.radio_autor = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.check_benutzer_verwaltung = New System.Windows.Forms.CheckBox
        Me.check_textbausteine_bearbeiten = New System.Windows.Forms.CheckBox
        Me.check_formulare_bearbeiten = New System.Windows.Forms.CheckBox
        Me.check_berichte_freigeben = New System.Windows.Forms.CheckBox
        Me.check_berichte_schreiben = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.radio_berichte_keine = New System.Windows.Forms.RadioButton
        Me.radio_berichte_alle = New System.Windows.Forms.RadioButton
        Me.radio_berichte_eigene = New System.Windows.Forms.RadioButton
        Me.btn_abbrechen = New System.Windows.Forms.Button
        Me.txt_kennwort = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_kennwort_2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btn_ok = New System.Windows.Forms.Button
        Me.check_standard = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kurzname"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_kurzname
        '
        Me.txt_kurzname.BackColor = System.Drawing.SystemColors.Info
        Me.txt_kurzname.Location = New System.Drawing.Point(120, 16)
        Me.txt_kurzname.MaxLength = 20
        Me.txt_kurzname.Name = "txt_kurzname"
        Me.txt_kurzname.Size = New System.Drawing.Size(128, 20)
        Me.txt_kurzname.TabIndex = 1
        Me.txt_kurzname.Text = ""
        '
        'txt_name
        '
        Me.txt_name.BackColor = System.Drawing.SystemColors.Info
        Me.txt_name.Location = New System.Drawing.Point(120, 80)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(400, 20)
        Me.txt_name.TabIndex = 3
        Me.txt_name.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radio_administrator)
        Me.GroupBox1.Controls.Add(Me.radio_schreibkraft)
        Me.GroupBox1.Controls.Add(Me.radio_autor)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 48)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Art"
        '
        'radio_administrator
        '
        Me.radio_administrator.Location = New System.Drawing.Point(384, 24)
        Me.radio_administrator.Name = "radio_administrator"
        Me.radio_administrator.Size = New System.Drawing.Size(96, 16)
        Me.radio_administrator.TabIndex = 2
        Me.radio_administrator.Text = "Administrator"
        '
        'radio_schreibkraft
        '
        Me.radio_schreibkraft.Location = New System.Drawing.Point(232, 24)
        Me.radio_schreibkraft.Name = "radio_schreibkraft"
        Me.radio_schreibkraft.Size = New System.Drawing.Size(104, 16)
        Me.radio_schreibkraft.TabIndex = 1
        Me.radio_schreibkraft.Text = "Schreibkraft"
        '
        'radio_autor
        '
        Me.radio_autor.Checked = True
        Me.radio_autor.Location = New System.Drawing.Point(104, 24)
        Me.radio_autor.Name = "radio_autor"
        Me.radio_autor.Size = New System.Drawing.Size(96, 16)
        Me.radio_autor.TabIndex = 0
        Me.radio_autor.TabStop = True
        Me.radio_autor.Text = "Autor"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.check_benutzer_verwaltung)
        Me.GroupBox2.Controls.Add(Me.check_textbausteine_bearbeiten)
        Me.GroupBox2.Controls.Add(Me.check_formulare_bearbeiten)
        Me.GroupBox2.Controls.Add(Me.check_berichte_freigeben)
        Me.GroupBox2.Controls.Add(Me.check_berichte_schreiben)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 120)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Berechtigungen"
        '
        'check_benutzer_verwaltung
        '
        Me.check_benutzer_verwaltung.Location = New System.Drawing.Point(24, 88)
        Me.check_benutzer_verwaltung.Name = "check_benutzer_verwaltung"
        Me.check_benutzer_verwaltung.Size = New System.Drawing.Size(152, 16)
        Me.check_benutzer_verwaltung.TabIndex = 4
        Me.check_benutzer_verwaltung.Text = "Benutzer verwalten"
        '
        'check_textbausteine_bearbeiten
        '
        Me.check_textbausteine_bearbeiten.Location = New System.Drawing.Point(232, 56)
        Me.check_textbausteine_bearbeiten.Name = "check_textbausteine_bearbeiten"
        Me.check_textbausteine_bearbeiten.Size = New System.Drawing.Size(152, 16)
        Me.check_textbausteine_bearbeiten.TabIndex = 3
        Me.check_textbausteine_bearbeiten.Text = "Textbausteine bearbeiten"
        '
        'check_formulare_bearbeiten
        '
        Me.check_formulare_bearbeiten.Location = New System.Drawing.Point(24, 56)
        Me.check_formulare_bearbeiten.Name = "check_formulare_bearbeiten"
        Me.check_formulare_bearbeiten.Size = New System.Drawing.Size(152, 16)
        Me.check_formulare_bearbeiten.TabIndex = 2
        Me.check_formulare_bearbeiten.Text = "Formulare bearbeiten"
        '
        'check_berichte_freigeben
        '
        Me.check_berichte_freigeben.Checked = True
        Me.check_berichte_freigeben.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_berichte_freigeben.Location = New System.Drawing.Point(232, 24)
        Me.check_berichte_freigeben.Name = "check_berichte_freigeben"
        Me.check_berichte_freigeben.Size = New System.Drawing.Size(152, 16)
        Me.check_berichte_freigeben.TabIndex = 1
        Me.check_berichte_freigeben.Text = "Berichte freigeben"
        '
        'check_berichte_schreiben
        '
        Me.check_berichte_schreiben.Checked = True
        Me.check_berichte_schreiben.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_berichte_schreiben.Location = New System.Drawing.Point(24, 24)
        Me.check_berichte_schreiben.Name = "check_berichte_schreiben"
        Me.check_berichte_schreiben.Size = New System.Drawing.Size(152, 16)
        Me.check_berichte_schreiben.TabIndex = 0
        Me.check_berichte_schreiben.Text = "Berichte schreiben"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.radio_berichte_keine)
        Me.GroupBox3.Controls.Add(Me.radio_berichte_alle)
        Me.GroupBox3.Controls.Add(Me.radio_berichte_eigene)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 320)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(504, 48)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Berichte anzeigen"
        '
        'radio_berichte_keine
        '
        Me.radio_berichte_keine.Location = New System.Drawing.Point(400, 24)
        Me.radio_berichte_keine.Name = "radio_berichte_keine"
        Me.radio_berichte_keine.Size = New System.Drawing.Size(96, 16)
        Me.radio_berichte_keine.TabIndex = 5
        Me.radio_berichte_keine.Text = "keine"
        '
        'radio_berichte_alle
        '
        Me.radio_berichte_alle.Checked = True
        Me.radio_berichte_alle.Location = New System.Drawing.Point(240, 24)
        Me.radio_berichte_alle.Name = "radio_berichte_alle"
        Me.radio_berichte_alle.Size = New System.Drawing.Size(104, 16)
        Me.radio_berichte_alle.TabIndex = 4
        Me.radio_berichte_alle.TabStop = True
        Me.radio_berichte_alle.Text = "alle"
        '
        'radio_berichte_eigene
        '
        Me.radio_berichte_eigene.Location = New System.Drawing.Point(32, 24)
        Me.radio_berichte_eigene.Name = "radio_berichte_eigene"
        Me.radio_berichte_eigene.Size = New System.Drawing.Size(96, 16)
        Me.radio_berichte_eigene.TabIndex = 3
        Me.radio_berichte_eigene.Text = "Nur eigene"
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_abbrechen.Location = New System.Drawing.Point(424, 384)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(96, 24)
        Me.btn_abbrechen.TabIndex = 8
        Me.btn_abbrechen.Text = "Abbrechen"
        '
        'txt_kennwort
        '
        Me.txt_kennwort.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txt_kennwort.Location = New System.Drawing.Point(392, 16)
        Me.txt_kennwort.MaxLength = 20
        Me.txt_kennwort.Name = "txt_kennwort"
        Me.txt_kennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_kennwort.Size = New System.Drawing.Size(128, 20)
        Me.txt_kennwort.TabIndex = 11
        Me.txt_kennwort.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(328, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 24)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Kennwort"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_kennwort_2
        '
        Me.txt_kennwort_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txt_kennwort_2.Location = New System.Drawing.Point(392, 48)
        Me.txt_kennwort_2.MaxLength = 20
        Me.txt_kennwort_2.Name = "txt_kennwort_2"
        Me.txt_kennwort_2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_kennwort_2.Size = New System.Drawing.Size(128, 20)
        Me.txt_kennwort_2.TabIndex = 13
        Me.txt_kennwort_2.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(264, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 24)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Kennwort wiederholen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(312, 384)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(96, 24)
        Me.btn_ok.TabIndex = 13
        Me.btn_ok.Text = "OK"
        '
        'check_standard
        '
        Me.check_standard.Location = New System.Drawing.Point(16, 384)
        Me.check_standard.Name = "check_standard"
        Me.check_standard.Size = New System.Drawing.Size(240, 16)
        Me.check_standard.TabIndex = 5
        Me.check_standard.Text = "Diesen Mitarbeiter automatisch anmelden"
        '
        'Frm_Benutzer
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_abbrechen
        Me.ClientSize = New System.Drawing.Size(530, 415)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.txt_kennwort_2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_kurzname)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txt_kennwort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.check_standard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Benutzer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Neuer Mitarbeiter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
