<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_organisieren
   Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents CB1 As System.Windows.Forms.ComboBox
    Friend WithEvents LB2 As System.Windows.Forms.ListBox
    Friend WithEvents CB2 As System.Windows.Forms.ComboBox
    Friend WithEvents btn_move_to As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_formular_delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_group_new As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_group_delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_group_rename As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_formular_move As System.Windows.Forms.MenuItem
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents mnu_datei As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_close As System.Windows.Forms.MenuItem
    Friend WithEvents cmd_abbrechen As System.Windows.Forms.Button
    Friend WithEvents cmd_group As System.Windows.Forms.Button
    Friend WithEvents cmd_favorite As System.Windows.Forms.Button
    Friend WithEvents cmd_aus_favoriten As System.Windows.Forms.Button
    Friend WithEvents LB1_old As System.Windows.Forms.ListBox
    Friend WithEvents LB1 As System.Windows.Forms.CheckedListBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_organisieren))
        Me.CB1 = New System.Windows.Forms.ComboBox
        Me.LB1_old = New System.Windows.Forms.ListBox
        Me.btn_move_to = New System.Windows.Forms.Button
        Me.LB2 = New System.Windows.Forms.ListBox
        Me.CB2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnu_datei = New System.Windows.Forms.MenuItem
        Me.mnu_close = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnu_formular_move = New System.Windows.Forms.MenuItem
        Me.mnu_formular_delete = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnu_group_new = New System.Windows.Forms.MenuItem
        Me.mnu_group_rename = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnu_group_delete = New System.Windows.Forms.MenuItem
        Me.DotNetMenuProvider1 = New DotNetWidgets.DotNetMenuProvider
        Me.cmd_abbrechen = New System.Windows.Forms.Button
        Me.cmd_group = New System.Windows.Forms.Button
        Me.cmd_favorite = New System.Windows.Forms.Button
        Me.cmd_aus_favoriten = New System.Windows.Forms.Button
        Me.LB1 = New System.Windows.Forms.CheckedListBox
        Me.SuspendLayout()
        '
        'CB1
        '
        Me.CB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB1.Location = New System.Drawing.Point(0, 8)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(192, 21)
        Me.CB1.Sorted = True
        Me.CB1.TabIndex = 1
        '
        'LB1_old
        '
        Me.LB1_old.Location = New System.Drawing.Point(312, 248)
        Me.LB1_old.Name = "LB1_old"
        Me.LB1_old.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB1_old.Size = New System.Drawing.Size(104, 56)
        Me.LB1_old.TabIndex = 2
        Me.LB1_old.Visible = False
        '
        'btn_move_to
        '
        Me.btn_move_to.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_move_to.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn_move_to.Location = New System.Drawing.Point(272, 192)
        Me.btn_move_to.Name = "btn_move_to"
        Me.btn_move_to.Size = New System.Drawing.Size(88, 32)
        Me.btn_move_to.TabIndex = 3
        Me.btn_move_to.Tag = "TO"
        Me.btn_move_to.Text = ">>"
        '
        'LB2
        '
        Me.LB2.Enabled = False
        Me.LB2.Location = New System.Drawing.Point(440, 40)
        Me.LB2.Name = "LB2"
        Me.LB2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB2.Size = New System.Drawing.Size(200, 329)
        Me.LB2.TabIndex = 5
        '
        'CB2
        '
        Me.CB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB2.Location = New System.Drawing.Point(440, 8)
        Me.CB2.Name = "CB2"
        Me.CB2.Size = New System.Drawing.Size(200, 21)
        Me.CB2.Sorted = True
        Me.CB2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(272, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Hinzufügen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_datei, Me.MenuItem1, Me.MenuItem5})
        '
        'mnu_datei
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_datei, True)
        Me.mnu_datei.Index = 0
        Me.mnu_datei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_close})
        Me.mnu_datei.Text = "Datei"
        Me.mnu_datei.Visible = False
        '
        'mnu_close
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_close, True)
        Me.mnu_close.Index = 0
        Me.mnu_close.Text = "Schließen"
        '
        'MenuItem1
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.MenuItem1, True)
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_formular_move, Me.mnu_formular_delete})
        Me.MenuItem1.Text = "Formular"
        Me.MenuItem1.Visible = False
        '
        'mnu_formular_move
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_formular_move, True)
        Me.mnu_formular_move.Index = 0
        Me.mnu_formular_move.Text = "Gruppe ändern"
        '
        'mnu_formular_delete
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_formular_delete, True)
        Me.mnu_formular_delete.Index = 1
        Me.mnu_formular_delete.Text = "Delete"
        Me.mnu_formular_delete.Visible = False
        '
        'MenuItem5
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.MenuItem5, True)
        Me.MenuItem5.Index = 2
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_group_new, Me.mnu_group_rename, Me.MenuItem9, Me.mnu_group_delete})
        Me.MenuItem5.Text = "Gruppe"
        Me.MenuItem5.Visible = False
        '
        'mnu_group_new
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_group_new, True)
        Me.mnu_group_new.Index = 0
        Me.mnu_group_new.Text = "Neue"
        '
        'mnu_group_rename
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_group_rename, True)
        Me.mnu_group_rename.Index = 1
        Me.mnu_group_rename.Text = "Ändern"
        '
        'MenuItem9
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.MenuItem9, True)
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "-"
        '
        'mnu_group_delete
        '
        Me.DotNetMenuProvider1.SetDrawSpecial(Me.mnu_group_delete, True)
        Me.mnu_group_delete.Index = 3
        Me.mnu_group_delete.Text = "Löschen"
        '
        'DotNetMenuProvider1
        '
        Me.DotNetMenuProvider1.OwnerForm = Me
        '
        'cmd_abbrechen
        '
        Me.cmd_abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_abbrechen.Location = New System.Drawing.Point(528, 376)
        Me.cmd_abbrechen.Name = "cmd_abbrechen"
        Me.cmd_abbrechen.Size = New System.Drawing.Size(112, 24)
        Me.cmd_abbrechen.TabIndex = 13
        Me.cmd_abbrechen.Text = "Schließen"
        '
        'cmd_group
        '
        Me.cmd_group.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_group.Location = New System.Drawing.Point(408, 376)
        Me.cmd_group.Name = "cmd_group"
        Me.cmd_group.Size = New System.Drawing.Size(112, 24)
        Me.cmd_group.TabIndex = 12
        Me.cmd_group.Tag = "0"
        Me.cmd_group.Text = "Formulargruppen..."
        '
        'cmd_favorite
        '
        Me.cmd_favorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_favorite.Location = New System.Drawing.Point(4, 376)
        Me.cmd_favorite.Name = "cmd_favorite"
        Me.cmd_favorite.Size = New System.Drawing.Size(136, 24)
        Me.cmd_favorite.TabIndex = 14
        Me.cmd_favorite.Text = "Zu Favoriten hinzufügen"
        '
        'cmd_aus_favoriten
        '
        Me.cmd_aus_favoriten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_aus_favoriten.Location = New System.Drawing.Point(152, 376)
        Me.cmd_aus_favoriten.Name = "cmd_aus_favoriten"
        Me.cmd_aus_favoriten.Size = New System.Drawing.Size(136, 24)
        Me.cmd_aus_favoriten.TabIndex = 15
        Me.cmd_aus_favoriten.Text = "aus Favoriten entfernen"
        '
        'LB1
        '
        Me.LB1.Location = New System.Drawing.Point(8, 40)
        Me.LB1.Name = "LB1"
        Me.LB1.Size = New System.Drawing.Size(248, 319)
        Me.LB1.TabIndex = 16
        '
        'frm_organisieren
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_abbrechen
        Me.ClientSize = New System.Drawing.Size(642, 403)
        Me.Controls.Add(Me.LB1)
        Me.Controls.Add(Me.cmd_aus_favoriten)
        Me.Controls.Add(Me.cmd_favorite)
        Me.Controls.Add(Me.cmd_abbrechen)
        Me.Controls.Add(Me.cmd_group)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LB2)
        Me.Controls.Add(Me.CB2)
        Me.Controls.Add(Me.btn_move_to)
        Me.Controls.Add(Me.LB1_old)
        Me.Controls.Add(Me.CB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_organisieren"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulare organisieren"
        Me.ResumeLayout(False)

    End Sub

End Class
