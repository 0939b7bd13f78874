''' <summary>
''' A find-and-replace panel that keeps the search and replacement text in two combo boxes and
''' reports each accepted button press to its host through search_click, passing "FIND", "REPLACE"
''' or "REPLACE_ALL". The host then reads CB_text, replace_text, ch_match and ch_whole to do the
''' actual search or replace. Each accepted entry is added once to its combo box list as a history.
''' The hide button only hides the panel and does not dispose it.
''' </summary>
Public Class search_tool

    ''' <summary>
    ''' The action string is the only payload, so handlers must read the properties for the text and
    ''' options.
    ''' </summary>
    Public Event search_click(ByVal action As String)

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Public Property CB_text()
        Get
            CB_text = Me.CB.Text
        End Get
        Set(ByVal value)
            CB.Text = value
        End Set
    End Property
    Public ReadOnly Property replace_text()
        Get
            replace_text = Me.CBreplace.Text
        End Get
    End Property
    Public ReadOnly Property ch_match()
        Get
            ch_match = CH_match_case.Checked
        End Get
    End Property
    Public ReadOnly Property ch_whole()
        Get
            ch_whole = CH_whole_word.Checked
        End Get
    End Property
    Private Sub btn_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_search.Click
        If CB.Text = "" Then Exit Sub
        ' Contains compares the exact text, so entries that differ only in letter case are each
        ' kept.
        If Not CB.Items.Contains(CB.Text) Then CB.Items.Add(CB.Text)
        RaiseEvent search_click("FIND")
    End Sub
    Private Sub CB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB.SelectedIndexChanged
    End Sub
    Private Sub CB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB.TextChanged
    End Sub
    Private Sub btn_hide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hide.Click
        Me.Hide()
    End Sub

    Private Sub btn_replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_replace.Click
        ' Replace requests check only the replacement text, so an empty replacement raises no
        ' event even when search text is present.
        If CBreplace.Text = "" Then Exit Sub
        If Not CBreplace.Items.Contains(CBreplace.Text) Then CBreplace.Items.Add(CBreplace.Text)
        RaiseEvent search_click("REPLACE")
    End Sub

    Private Sub btn_replace_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_replace_all.Click
        If CBreplace.Text = "" Then Exit Sub
        If Not CBreplace.Items.Contains(CBreplace.Text) Then CBreplace.Items.Add(CBreplace.Text)
        RaiseEvent search_click("REPLACE_ALL")
    End Sub

End Class
