Partial Public Class search_tool
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang zum Bereinigen der Komponentenliste.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist nur mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents CB As System.Windows.Forms.ComboBox
    Friend WithEvents btn_hide As System.Windows.Forms.Button
    Friend WithEvents btn_search As System.Windows.Forms.Button
    Friend WithEvents btn_replace As System.Windows.Forms.Button
    Friend WithEvents CBreplace As System.Windows.Forms.ComboBox
    Friend WithEvents btn_replace_all As System.Windows.Forms.Button
    Friend WithEvents CH_match_case As System.Windows.Forms.CheckBox
    Friend WithEvents CH_whole_word As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btn_search = New System.Windows.Forms.Button
        Me.CB = New System.Windows.Forms.ComboBox
        Me.btn_hide = New System.Windows.Forms.Button
        Me.btn_replace = New System.Windows.Forms.Button
        Me.CBreplace = New System.Windows.Forms.ComboBox
        Me.btn_replace_all = New System.Windows.Forms.Button
        Me.CH_match_case = New System.Windows.Forms.CheckBox
        Me.CH_whole_word = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btn_search
        '
        Me.btn_search.Location = New System.Drawing.Point(232, 0)
        Me.btn_search.Name = "btn_search"
        Me.btn_search.Size = New System.Drawing.Size(80, 23)
        Me.btn_search.TabIndex = 2
        Me.btn_search.Text = "Suchen"
        '
        'CB
        '
        Me.CB.Location = New System.Drawing.Point(0, 0)
        Me.CB.Name = "CB"
        Me.CB.Size = New System.Drawing.Size(224, 21)
        Me.CB.TabIndex = 1
        '
        'btn_hide
        '
        Me.btn_hide.Location = New System.Drawing.Point(328, 0)
        Me.btn_hide.Name = "btn_hide"
        Me.btn_hide.Size = New System.Drawing.Size(80, 23)
        Me.btn_hide.TabIndex = 3
        Me.btn_hide.Text = "Zurück"
        Me.btn_hide.Visible = False
        '
        'btn_replace
        '
        Me.btn_replace.Location = New System.Drawing.Point(232, 32)
        Me.btn_replace.Name = "btn_replace"
        Me.btn_replace.Size = New System.Drawing.Size(80, 23)
        Me.btn_replace.TabIndex = 5
        Me.btn_replace.Text = "Ersetzen"
        '
        'CBreplace
        '
        Me.CBreplace.Location = New System.Drawing.Point(0, 32)
        Me.CBreplace.Name = "CBreplace"
        Me.CBreplace.Size = New System.Drawing.Size(224, 21)
        Me.CBreplace.TabIndex = 4
        '
        'btn_replace_all
        '
        Me.btn_replace_all.Location = New System.Drawing.Point(328, 32)
        Me.btn_replace_all.Name = "btn_replace_all"
        Me.btn_replace_all.Size = New System.Drawing.Size(80, 23)
        Me.btn_replace_all.TabIndex = 6
        Me.btn_replace_all.Text = "Alle ersetzen"
        '
        'CH_match_case
        '
        Me.CH_match_case.Location = New System.Drawing.Point(0, 64)
        Me.CH_match_case.Name = "CH_match_case"
        Me.CH_match_case.Size = New System.Drawing.Size(192, 24)
        Me.CH_match_case.TabIndex = 7
        Me.CH_match_case.Text = "Groß-/Kleinschreibung"
        '
        'CH_whole_word
        '
        Me.CH_whole_word.Location = New System.Drawing.Point(232, 64)
        Me.CH_whole_word.Name = "CH_whole_word"
        Me.CH_whole_word.TabIndex = 8
        Me.CH_whole_word.Text = "Ganzes Wort"
        '
        'search_tool
        '
        Me.Controls.Add(Me.CH_whole_word)
        Me.Controls.Add(Me.CH_match_case)
        Me.Controls.Add(Me.btn_replace_all)
        Me.Controls.Add(Me.CBreplace)
        Me.Controls.Add(Me.btn_replace)
        Me.Controls.Add(Me.btn_hide)
        Me.Controls.Add(Me.CB)
        Me.Controls.Add(Me.btn_search)
        Me.Name = "search_tool"
        Me.Size = New System.Drawing.Size(416, 104)
        Me.ResumeLayout(False)

    End Sub

End Class
