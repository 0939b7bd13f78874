<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_doctors
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents txt_vorname As System.Windows.Forms.TextBox
    Friend WithEvents txt_zusatz As System.Windows.Forms.TextBox
    Friend WithEvents txt_addresse As System.Windows.Forms.TextBox
    Friend WithEvents txt_praxis As System.Windows.Forms.TextBox
    Friend WithEvents txt_plz As System.Windows.Forms.TextBox
    Friend WithEvents txt_ort As System.Windows.Forms.TextBox
    Friend WithEvents txt_fax As System.Windows.Forms.TextBox
    Friend WithEvents txt_mobil As System.Windows.Forms.TextBox
    Friend WithEvents txt_telefon As System.Windows.Forms.TextBox
    Friend WithEvents txt_anredelang As System.Windows.Forms.TextBox
    Friend WithEvents txt_web As System.Windows.Forms.TextBox
    Friend WithEvents txt_email As System.Windows.Forms.TextBox
    Friend WithEvents txt_land As System.Windows.Forms.TextBox
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents txt_anredekurz As System.Windows.Forms.TextBox
    Friend WithEvents txt_titel As System.Windows.Forms.TextBox
    Friend WithEvents txt_fachrichtung As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmb_typ As ComboBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_doctors))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_name = New System.Windows.Forms.TextBox
        Me.txt_vorname = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_anredekurz = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_zusatz = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_addresse = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_praxis = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_titel = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_plz = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txt_ort = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_fax = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_mobil = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_telefon = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_anredelang = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_web = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txt_email = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt_land = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.txt_fachrichtung = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmb_typ = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_name
        '
        Me.txt_name.BackColor = System.Drawing.SystemColors.Info
        Me.txt_name.Location = New System.Drawing.Point(122, 46)
        Me.txt_name.MaxLength = 100
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(200, 20)
        Me.txt_name.TabIndex = 1
        Me.txt_name.Text = ""
        '
        'txt_vorname
        '
        Me.txt_vorname.BackColor = System.Drawing.SystemColors.Window
        Me.txt_vorname.Location = New System.Drawing.Point(122, 78)
        Me.txt_vorname.MaxLength = 100
        Me.txt_vorname.Name = "txt_vorname"
        Me.txt_vorname.Size = New System.Drawing.Size(200, 20)
        Me.txt_vorname.TabIndex = 2
        Me.txt_vorname.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Vorname"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_anredekurz
        '
        Me.txt_anredekurz.Location = New System.Drawing.Point(122, 110)
        Me.txt_anredekurz.MaxLength = 10
        Me.txt_anredekurz.Name = "txt_anredekurz"
        Me.txt_anredekurz.Size = New System.Drawing.Size(56, 20)
        Me.txt_anredekurz.TabIndex = 3
        Me.txt_anredekurz.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Anrede"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_zusatz
        '
        Me.txt_zusatz.Location = New System.Drawing.Point(122, 222)
        Me.txt_zusatz.MaxLength = 100
        Me.txt_zusatz.Name = "txt_zusatz"
        Me.txt_zusatz.Size = New System.Drawing.Size(152, 20)
        Me.txt_zusatz.TabIndex = 6
        Me.txt_zusatz.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 24)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Adresszusatz"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_addresse
        '
        Me.txt_addresse.Location = New System.Drawing.Point(122, 190)
        Me.txt_addresse.MaxLength = 100
        Me.txt_addresse.Name = "txt_addresse"
        Me.txt_addresse.Size = New System.Drawing.Size(152, 20)
        Me.txt_addresse.TabIndex = 5
        Me.txt_addresse.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Straße"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_praxis
        '
        Me.txt_praxis.Location = New System.Drawing.Point(122, 158)
        Me.txt_praxis.MaxLength = 100
        Me.txt_praxis.Name = "txt_praxis"
        Me.txt_praxis.Size = New System.Drawing.Size(152, 20)
        Me.txt_praxis.TabIndex = 4
        Me.txt_praxis.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Praxis/Institution"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_titel
        '
        Me.txt_titel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_titel.Location = New System.Drawing.Point(466, 286)
        Me.txt_titel.MaxLength = 100
        Me.txt_titel.Name = "txt_titel"
        Me.txt_titel.Size = New System.Drawing.Size(152, 20)
        Me.txt_titel.TabIndex = 16
        Me.txt_titel.Text = ""
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(354, 286)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 24)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Titel"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_plz
        '
        Me.txt_plz.Location = New System.Drawing.Point(122, 286)
        Me.txt_plz.MaxLength = 10
        Me.txt_plz.Name = "txt_plz"
        Me.txt_plz.Size = New System.Drawing.Size(56, 20)
        Me.txt_plz.TabIndex = 8
        Me.txt_plz.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 24)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Plz"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_ort
        '
        Me.txt_ort.Location = New System.Drawing.Point(122, 254)
        Me.txt_ort.MaxLength = 100
        Me.txt_ort.Name = "txt_ort"
        Me.txt_ort.Size = New System.Drawing.Size(152, 20)
        Me.txt_ort.TabIndex = 7
        Me.txt_ort.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 254)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 24)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Ort"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_fax
        '
        Me.txt_fax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_fax.Location = New System.Drawing.Point(466, 110)
        Me.txt_fax.MaxLength = 100
        Me.txt_fax.Name = "txt_fax"
        Me.txt_fax.Size = New System.Drawing.Size(152, 20)
        Me.txt_fax.TabIndex = 12
        Me.txt_fax.Text = ""
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(354, 110)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 24)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Fax"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_mobil
        '
        Me.txt_mobil.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_mobil.Location = New System.Drawing.Point(466, 78)
        Me.txt_mobil.MaxLength = 100
        Me.txt_mobil.Name = "txt_mobil"
        Me.txt_mobil.Size = New System.Drawing.Size(152, 20)
        Me.txt_mobil.TabIndex = 11
        Me.txt_mobil.Text = ""
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(354, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 24)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Mobil"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_telefon
        '
        Me.txt_telefon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_telefon.BackColor = System.Drawing.SystemColors.Info
        Me.txt_telefon.Location = New System.Drawing.Point(466, 46)
        Me.txt_telefon.MaxLength = 100
        Me.txt_telefon.Name = "txt_telefon"
        Me.txt_telefon.Size = New System.Drawing.Size(152, 20)
        Me.txt_telefon.TabIndex = 10
        Me.txt_telefon.Text = ""
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(354, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 24)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Telefon"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_anredelang
        '
        Me.txt_anredelang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_anredelang.Location = New System.Drawing.Point(466, 254)
        Me.txt_anredelang.MaxLength = 100
        Me.txt_anredelang.Name = "txt_anredelang"
        Me.txt_anredelang.Size = New System.Drawing.Size(152, 20)
        Me.txt_anredelang.TabIndex = 15
        Me.txt_anredelang.Text = ""
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(354, 254)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 24)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Briefanrede"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_web
        '
        Me.txt_web.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_web.Location = New System.Drawing.Point(466, 190)
        Me.txt_web.MaxLength = 100
        Me.txt_web.Name = "txt_web"
        Me.txt_web.Size = New System.Drawing.Size(152, 20)
        Me.txt_web.TabIndex = 14
        Me.txt_web.Text = ""
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(354, 190)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 24)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Web"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_email
        '
        Me.txt_email.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_email.Location = New System.Drawing.Point(466, 158)
        Me.txt_email.MaxLength = 100
        Me.txt_email.Name = "txt_email"
        Me.txt_email.Size = New System.Drawing.Size(152, 20)
        Me.txt_email.TabIndex = 13
        Me.txt_email.Text = ""
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Location = New System.Drawing.Point(354, 158)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 24)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "E-Mail"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_land
        '
        Me.txt_land.Location = New System.Drawing.Point(122, 318)
        Me.txt_land.MaxLength = 100
        Me.txt_land.Name = "txt_land"
        Me.txt_land.Size = New System.Drawing.Size(152, 20)
        Me.txt_land.TabIndex = 9
        Me.txt_land.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 318)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 24)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Land"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_cancel
        '
        Me.cmd_cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(539, 360)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(80, 24)
        Me.cmd_cancel.TabIndex = 21
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Location = New System.Drawing.Point(443, 360)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(80, 24)
        Me.cmd_ok.TabIndex = 20
        Me.cmd_ok.Text = "OK"
        '
        'txt_fachrichtung
        '
        Me.txt_fachrichtung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_fachrichtung.Location = New System.Drawing.Point(466, 318)
        Me.txt_fachrichtung.MaxLength = 100
        Me.txt_fachrichtung.Name = "txt_fachrichtung"
        Me.txt_fachrichtung.Size = New System.Drawing.Size(152, 20)
        Me.txt_fachrichtung.TabIndex = 17
        Me.txt_fachrichtung.Text = ""
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(354, 318)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 24)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Fachrichtung"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 24)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Typ"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_typ
        '
        Me.cmb_typ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_typ.Location = New System.Drawing.Point(122, 10)
        Me.cmb_typ.Name = "cmb_typ"
        Me.cmb_typ.Size = New System.Drawing.Size(198, 21)
        Me.cmb_typ.TabIndex = 33
        '
        'frm_doctors
        '
        Me.AcceptButton = Me.cmd_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(634, 391)
        Me.Controls.Add(Me.cmb_typ)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txt_fachrichtung)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.txt_land)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txt_anredelang)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_web)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txt_email)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt_fax)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_mobil)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt_telefon)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt_titel)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_plz)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txt_ort)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_zusatz)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_addresse)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_praxis)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_anredekurz)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_vorname)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 384)
        Me.Name = "frm_doctors"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Empfänger-Verwaltung"
        Me.ResumeLayout(False)

    End Sub
End Class
