Partial Public Class testxml
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Auswahl "
    ''' <summary>
    ''' Runs handle_selection on the new node, then loads its text and code into the edit boxes and
    ''' clears their Modified flags, so just showing a node never counts as an edit.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If e.Node Is Nothing Then Exit Sub
        'Strg/Umschalt erweitern die Auswahl nur beim Klicken, nicht bei Strg+N, Suche usw.
        Dim s As Integer = status
        If e.Action = TreeViewAction.ByMouse Then status = klick_status() Else status = 1
        handle_selection(e.Node)
        status = s
        node_text.Text = e.Node.Text
        txt_code.Text = CStr(e.Node.Tag)
        ' NodeFont is Nothing for nodes drawn in the tree's own font; those count as not bold.
        check_structure.Checked = Not e.Node.NodeFont Is Nothing AndAlso e.Node.NodeFont.Bold
        node_text.Modified = False
        txt_code.Modified = False
    End Sub

    ''' <summary>
    ''' AfterSelect does not fire when the already selected node is clicked again, so that click is
    ''' handled here; nodes already in sel_ar are ignored.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Dim n As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
        If n Is Nothing OrElse sel_ar.Contains(n) Then Exit Sub
        If n Is TreeView1.SelectedNode Then
            Dim s As Integer = status
            status = klick_status()
            handle_selection(n)
            status = s
        ElseIf e.Button = MouseButtons.Right Then
            ' Setting SelectedNode from code raises AfterSelect with a non-mouse action, so the
            ' right-clicked node is selected in mode 1.
            TreeView1.SelectedNode = n
        End If
    End Sub

    'Strg/Umschalt so, wie sie beim Klicken gedrückt sind, auch wenn sie gedrückt wurden, bevor der Baum den Fokus hatte
    Private Function klick_status() As Integer
        ' Shift wins over Ctrl: Ctrl+Shift gives 3, Ctrl alone 2, neither 1.
        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then Return 3
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return 2
        Return 1
    End Function

    'Text und Code aus den Textfeldern übernehmen, wenn der Baum den Fokus zurückbekommt
    Private Sub TreeView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.GotFocus
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        ' A changed code box is stored in ht for the selected node and marks the document
        ' modified.
        If txt_code.Modified Then db_functions.save_code_to_hashtable(TreeView1.SelectedNode, txt_code.Text, ht) : modified = True
        If node_text.Modified Then node_text_update()
        node_text.Modified = False
        txt_code.Modified = False
    End Sub

    Private Sub TreeView1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.LostFocus
        status = 1
    End Sub

    Private Sub node_text_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles node_text.MouseDown
        If e.Button <> MouseButtons.Right Then Exit Sub
        tcm_copy.Enabled = node_text.SelectionLength > 0
        tcm_cut.Enabled = tcm_copy.Enabled
        tcm_paste.Enabled = Clipboard.ContainsText()
    End Sub
#End Region

#Region " Status "
    Private Sub set_selected_node_status(ByVal wert As String)
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        create_undo()
        Dim nodes As New ArrayList(sel_ar)
        If nodes.Count = 0 Then nodes.Add(TreeView1.SelectedNode)
        For Each n As TreeNode In nodes
            ' Only numeric values may spread to child nodes, and only with all_nodes or the
            ' subnodes option; bold and regular never do.
            set_node_status(n, wert, IsNumeric(wert) And (all_nodes Or mnu_status_options_subnodes.Checked))
        Next
        check_structure.Checked = Not TreeView1.SelectedNode.NodeFont Is Nothing AndAlso TreeView1.SelectedNode.NodeFont.Bold
        modified = True
        create_redo()
    End Sub

    Private Sub set_node_status(ByVal node As TreeNode, ByVal wert As String, ByVal zweig As Boolean)
        ' bold and regular set a new Arial font at the tree's size; every other value goes to
        ' set_node_color.
        Select Case wert
            Case "bold"
                node.NodeFont = New Font("Arial", TreeView1.Font.Size, FontStyle.Bold)
            Case "regular"
                node.NodeFont = New Font("Arial", TreeView1.Font.Size, FontStyle.Regular)
            Case Else
                db_functions.set_node_color(node, wert, ht)
        End Select
        If zweig Then
            For Each n As TreeNode In node.Nodes
                set_node_status(n, wert, zweig)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Collapses everything, then EnsureVisible expands the path to each node whose ForeColor
    ''' matches, so only those nodes stay in view.
    ''' </summary>
    Private Sub expand_status(ByVal color_name As String)
        TreeView1.BeginUpdate()
        TreeView1.CollapseAll()
        For Each n As TreeNode In TreeView1.Nodes
            show_status(n, color_name)
        Next
        TreeView1.EndUpdate()
    End Sub

    Private Sub show_status(ByVal node As TreeNode, ByVal color_name As String)
        ' Compared with Color.ToString, e.g. "Color [Red]", so color_name must use that form.
        If node.ForeColor.ToString = color_name Then node.EnsureVisible()
        For Each n As TreeNode In node.Nodes
            show_status(n, color_name)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        count_nodes()
    End Sub
#End Region

#Region " Undo "
    ''' <summary>
    ''' undo_count is the slot of the current state, and undo_max is the newest slot redo may reach.
    ''' </summary>
    Private Sub undo_init()
        undo_node.Clear()
        undo_ht.Clear()
        undo_exp.Clear()
        undo_count = 0
        undo_max = 0
        undo_empty = True
    End Sub

    'Zustand vor der Änderung
    Private Sub create_undo()
        save_state(undo_count)
    End Sub

    'Zustand nach der Änderung
    Private Sub create_redo()
        ' Setting undo_max here drops newer redo slots: after undoing from 3 to 1, a new change
        ' saves slots 1 and 2, and redo then stops at 2.
        undo_count += 1
        undo_max = undo_count
        save_state(undo_count)
        undo_empty = False
    End Sub

    Private Sub save_state(ByVal i As Integer)
        Dim roots As New ArrayList
        Dim h As New Hashtable
        Dim x As New Hashtable
        For Each n As TreeNode In TreeView1.Nodes
            ' Clone copies the whole subtree; copy_state then walks the original and the clone
            ' side by side, keying ht entries and expanded flags by the clone.
            roots.Add(n.Clone)
            copy_state(n, roots(roots.Count - 1), ht, h, x, True)
        Next
        undo_node(i) = roots
        undo_ht(i) = h
        undo_exp(i) = x
    End Sub

    ''' <summary>
    ''' Snapshot nodes are cloned again so the stored snapshot stays intact for further undo and
    ''' redo.
    ''' </summary>
    Private Sub load_state(ByVal i As Integer)
        reset_selection()
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()
        ht.Clear()
        ht("void") = "void"
        For Each n As TreeNode In undo_node(i)
            copy_state(n, TreeView1.Nodes(TreeView1.Nodes.Add(CType(n.Clone, TreeNode))), undo_ht(i), ht, undo_exp(i), False)
        Next
        TreeView1.EndUpdate()
        modified = True
    End Sub

    'Klon dst von src: Status/Code-Einträge und aufgeklappte Knoten mitnehmen
    Private Sub copy_state(ByVal src As TreeNode, ByVal dst As TreeNode, ByVal sh As Hashtable, ByVal dh As Hashtable, ByVal exp As Hashtable, ByVal sichern As Boolean)
        If sh.Contains(src) Then dh(dst) = sh(src)
        If sichern Then
            If src.IsExpanded Then exp(dst) = True
        Else
            dst.BackColor = uns_col
            If exp.Contains(src) Then dst.Expand() Else dst.Collapse()
        End If
        ' Relies on the clone having the same child order, so child i of src pairs with child i of
        ' dst.
        For i As Integer = 0 To src.Nodes.Count - 1
            copy_state(src.Nodes(i), dst.Nodes(i), sh, dh, exp, sichern)
        Next
    End Sub

    Private Sub mnu_undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_undo.Click
        If undo_empty Or undo_count = 0 Then Exit Sub
        ' The current tree is saved first so that redo can return to it.
        save_state(undo_count)
        undo_count -= 1
        load_state(undo_count)
    End Sub

    Private Sub mnu_redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_redo.Click
        If undo_count >= undo_max Then Exit Sub
        undo_count += 1
        load_state(undo_count)
    End Sub
#End Region

#Region " Suchen, Thread "
    Private Sub menSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menSearch.Click
        panSearch.Visible = True
        tool2.Show()
    End Sub

    Private Sub tool2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tool2.VisibleChanged
        If Not tool2.Visible Then panSearch.Visible = False
    End Sub

    'Rechtschreibprüfung des Textbausteins im Hintergrund
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Does nothing on an empty tree or while a previous check thread is still running.
        If TreeView1.Nodes.Count = 0 OrElse (Not mythread Is Nothing AndAlso mythread.IsAlive) Then Exit Sub
        spell = New spell_check
        myRSP.node = TreeView1.Nodes(0)
        myRSP.c = spell
        ' Reset because MenuItem9 leaves it True after a cancel.
        myRSP.abbrechen = False
        mythread = New Threading.Thread(AddressOf myRSP.correct_treenode)
        ' A background thread does not keep the process alive when the application exits.
        mythread.IsBackground = True
        mythread.Start()
        modified = True
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Only sets myRSP.abbrechen; this handler neither stops the thread nor waits for it.
        myRSP.abbrechen = True
    End Sub
#End Region

End Class
