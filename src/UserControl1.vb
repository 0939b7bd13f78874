' A Windows Forms user control that pairs an input area with a tree of text snippets that
' XML_To_Tree loads from an XML file. The input area is a rich text box, a date picker or a check
' box. The buttons, a double-click or Ctrl/Shift+Enter on the tree paste the selected node's text,
' or its branch, into the rich text box through the clipboard. A code search selects the first
' node whose Tag matches. Edits raise data_changed, and moving the splitter raises splitter_moved
' with the new position.
Imports EndUserDesigner.db_functions
Imports System.Xml

Public Class UserControl1
    Inherits System.Windows.Forms.UserControl


#Region " Code based only on the control"

    ''' <summary>
    ''' Holds the last text read through the textbox property; only that getter writes it.
    ''' </summary>
    Private ptextbox As String
    Private plines As Integer

    ''' <summary>
    ''' Set by scan_node on the first match so the rest of the recursion returns at once; search_tag
    ''' clears it before each search.
    ''' </summary>
    Private end_search As Boolean

    ''' <summary>
    ''' Pressing one modifier clears the other in TreeView1_KeyDown, so at most one of these flags
    ''' is true after a key press.
    ''' </summary>
    Private key_ctrl As Boolean
    Private key_shift As Boolean
    ''' <summary>
    ''' Focus is forwarded to the first visible input, checked in the order rich text, date picker,
    ''' check box; if none is visible, focus stays here.
    ''' </summary>
    Private Sub UserControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If richtext.Visible = True Then
            richtext.Focus()
        ElseIf cmb_input_date.Visible = True Then
            cmb_input_date.Focus()
        ElseIf CheckBox1.Visible = True Then
            CheckBox1.Focus()
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.ctrl_started = True

    End Sub

    ''' <summary>
    ''' Stays False until InitializeComponent has returned, so date-picker value changes raised
    ''' during setup do not overwrite the rich text.
    ''' </summary>
    Private ctrl_started As Boolean
    ''' <summary>
    ''' Reads and writes richtext.Text directly, so setting it raises TextChanged and therefore
    ''' data_changed.
    ''' </summary>
    Public Property textbox() As String

        Get

            ptextbox = Me.richtext.Text
            Return ptextbox

        End Get
        Set(ByVal Value As String)

            Me.richtext.Text = Value

        End Set

    End Property

    ''' <summary>
    ''' Replaced by the document XML_To_Tree returns each time an existing file is assigned to
    ''' XMLfile.
    ''' </summary>
    Private xmldoc As New System.Xml.XmlDocument
    <System.ComponentModel.CategoryAttribute("User"), _
      System.ComponentModel.DefaultValueAttribute("FullPath"), _
      System.ComponentModel.DescriptionAttribute("Full Path of a valid XML Textbaustein file")> _
      Public Property XMLfile() As String
        Get
            Return (pXMLfile)
        End Get

        Set(ByVal Value As String)
            ' An empty path is ignored, keeping the previous path and tree.
            If Value = "" Then
                Exit Property
            End If

            ' The path is stored before the existence check, so a missing file still changes what
            ' the getter returns while the tree keeps its old content.
            Me.pXMLfile = Value.ToString
            Dim f As String

            ' Dir returns an empty string when no file matches the path.
            f = Dir(Me.pXMLfile)
            If f = "" Then
                MsgBox("Textbaustein nicht gefunden " & vbCr & pXMLfile, MsgBoxStyle.Exclamation)
            Else

                xmldoc = XML_To_Tree(Me.TreeView1, pXMLfile, Nothing)
            End If
        End Set

    End Property

    Private Sub UserControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CheckBox1.Dock = DockStyle.Top
        Me.richtext.Dock = DockStyle.Top
        Me.Splitter1.Dock = DockStyle.Top
        Me.pan_treeview.Dock = DockStyle.Fill
        Me.pan_left_margin.Dock = DockStyle.Left

        ' Docking is applied in reverse order of this list, so the left margin, check box, rich
        ' text and splitter claim their edges before pan_treeview fills what remains.
        Me.Controls.AddRange(New Control() {pan_treeview, Splitter1, Me.richtext, Me.CheckBox1, Me.cmb_input_date, Me.pan_left_margin})
        Me.TreeView1.Font = New Font("Arial", Me.TreeView1.Font.Size, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Goes through the XMLfile setter, so the existence check and its message box apply to this
    ''' fixed path.
    ''' </summary>
    Public Sub resetxmlfile()
        Me.XMLfile = "the path"
    End Sub

    Private pXMLfile As String

#End Region
#Region "Menu NEW"
    Private Sub Menu_copy_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_copy_all.Click
        copy_all_text()
    End Sub
    Private Sub menu_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_copy.Click
        copy_text()
    End Sub
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Pasting via the clipboard overwrites whatever the clipboard held and inserts at the rich
    ''' text caret, replacing any selection; a hidden tree or a Nothing result does nothing.
    ''' </summary>
    Public Sub copy_text()
        If Me.TreeView1.Visible = False Then
            Exit Sub
        End If
        Dim s00 As String = get_text_from_tree(Me.TreeView1.SelectedNode, False)
        If s00 Is Nothing Then
            Exit Sub
        End If
        System.Windows.Forms.Clipboard.SetDataObject(s00)
        Me.richtext.Paste()
    End Sub
    ''' <summary>
    ''' Same clipboard-and-paste path as copy_text; only the True flag passed to get_text_from_tree
    ''' differs.
    ''' </summary>
    Public Sub copy_all_text()
        If Me.TreeView1.Visible = False Then
            Exit Sub
        End If

        Dim s00 As String = get_text_from_tree(Me.TreeView1.SelectedNode, True)

        If s00 Is Nothing Then
            Exit Sub
        End If

        System.Windows.Forms.Clipboard.SetDataObject(s00)
        Me.richtext.Paste()
    End Sub

    Private Sub TreeView1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Me.TreeView1.SelectedNode = Me.TreeView1.GetNodeAt(Me.TreeView1.PointToClient(New Point(MousePosition.X, MousePosition.Y)))
        End If
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        RaiseEvent splitter_moved(Me.Splitter1.SplitPosition)
    End Sub

    Public Delegate Sub splitter_movedEventHandler(ByVal position As Integer)
    Public Event splitter_moved As splitter_movedEventHandler


#End Region


    Public Delegate Sub data_changedEventHandler()
    ' Declare the event using the delegate.
    Public Event data_changed As data_changedEventHandler

    ''' <summary>
    ''' Raised for every change, including programmatic ones from the date picker, the textbox
    ''' setter and pastes.
    ''' </summary>
    Private Sub richtext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles richtext.TextChanged
        RaiseEvent data_changed()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        RaiseEvent data_changed()
    End Sub


    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    Private Sub cmd_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_copy.Click
        übernehmen()
    End Sub

    Private Sub cmd_copy_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_copy_all.Click
        zweig_übernehmen()
    End Sub

    ''' <summary>
    ''' Returns focus to the tree after pasting, so keyboard selection can continue.
    ''' </summary>
    Private Sub übernehmen()
        copy_text()
        Me.TreeView1.Select()

    End Sub

    Private Sub zweig_übernehmen()
        copy_all_text()
        Me.TreeView1.Select()

    End Sub

    ''' <summary>
    ''' The code is lowercased once here and each Tag is lowercased in scan_node, so "AB1" matches a
    ''' Tag of "ab1"; nothing is returned.
    ''' </summary>
    Private Function search_tag(ByVal codice As String)


        Me.end_search = False
        Dim myNode As TreeNode

        For Each myNode In Me.TreeView1.Nodes
            scan_node(myNode, LCase(codice))

        Next
    End Function
    ''' <summary>
    ''' Depth-first, parent before children, so the first match in that order wins; later calls exit
    ''' at the end_search check.
    ''' </summary>
    Private Function scan_node(ByVal mynode As TreeNode, ByVal codice As String)
        'cerca nel TAG(codice) la sequenza 

        If Me.end_search = True Then Exit Function

        Dim x As Object
        x = LCase(mynode.Tag)
        If x = codice Then
            mynode.Expand()
            Me.TreeView1.SelectedNode = mynode
            Me.TreeView1.Select()
            Me.end_search = True
        End If

        For Each mysubnode As TreeNode In mynode.Nodes
            scan_node(mysubnode, codice)
        Next
    End Function

    Private Sub btn_code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_code.Click
        search_tag(txt_code.Text)
    End Sub

    Private Sub cmb_input_date_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_input_date.ValueChanged
        If Me.ctrl_started = False Then Exit Sub
        If Me.cmb_input_date.Visible = True Then
            ' The value is written as two-digit day, two-digit month and four-digit year separated
            ' by dots, and only while the picker is visible.
            Me.richtext.Text = Format(cmb_input_date.Value, "dd.MM.yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Choosing "none" on the picker empties the rich text.
    ''' </summary>
    Private Sub cmb_input_date_NoneButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_input_date.NoneButtonClick
        If Me.cmb_input_date.Visible = True Then
            Me.richtext.Text = ""
        End If
    End Sub

    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        Select Case e.KeyCode
            Case Keys.ControlKey
                key_ctrl = True
                key_shift = False
            Case Keys.ShiftKey
                key_shift = True
                key_ctrl = False
            ' Enter after Ctrl pastes the whole branch, and Enter after Shift pastes the single
            ' node; plain Enter does nothing.
            Case Keys.Enter
                If key_ctrl = True Then
                    zweig_übernehmen()
                End If
                If key_shift = True Then
                    übernehmen()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Releasing a modifier clears its flag, so a later Enter without it does not paste.
    ''' </summary>
    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp
        Select Case e.KeyCode
            Case Keys.RControlKey, Keys.LControlKey, Keys.ControlKey
                key_ctrl = False
            Case Keys.RShiftKey, Keys.LShiftKey, Keys.ShiftKey
                key_shift = False

        End Select
    End Sub

    ''' <summary>
    ''' A double-click pastes the selected node like the cmd_copy button.
    ''' </summary>
    Private Sub TreeView1_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        übernehmen()
    End Sub
End Class
