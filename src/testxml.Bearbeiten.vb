' Implements the editing commands of the text-module tree form: deleting, copying, cutting and
' pasting tree nodes, adding nodes, importing another module as a branch, setting node status and
' font style, exporting to RTF, saving a branch on its own, and spell checking. Menu and
' context-menu handlers are thin wrappers that set the all_nodes flag or the copy mode and then
' call shared routines. Those routines work on the shared selection list sel_ar, the copy list
' copy_ar and the color/code hashtable ht. Structural changes sit between create_undo and
' create_redo. Spell checking runs while the spellcheck flag is True, and the routines recheck it
' so that a cleared flag stops the walk.
Option Strict Off
Option Explicit On 
Imports Janus.Windows.GridEX
Imports System.IO
Imports System.Data.OleDb
Imports ActiveReports.Document

Partial Public Class testxml
	Inherits System.Windows.Forms.Form
	' flag wird gesetzt wenn neuer knoten oder import textbaustein ...
	' copy und paste
	' flag ob struktur-check- neue funktion knoten und zweige

	Private Sub do_delete()
		' Deletion acts only when the tree has nodes, has a selected node and itself holds focus;
		' otherwise the call returns without creating an undo step.
		If TreeView1.Nodes.Count = 0 Then Exit Sub
		If IsNothing(TreeView1.SelectedNode) Then Exit Sub
		If Not TreeView1.Focused Then Exit Sub
		Dim TempHash As New Hashtable
		Dim tn As TreeNode
		Dim deh As DictionaryEntry
		Dim dei As IDictionaryEnumerator

		' The selected nodes are keyed by themselves in a Hashtable, so sel_ar must hold each node
		' at most once, because Hashtable.Add throws on a repeated key.
		For Each tn In sel_ar
			TempHash.Add(tn, tn)
		Next
		' The selection list is emptied before removal so it no longer refers to nodes that are
		' about to leave the tree.
		sel_ar.Clear()
		' create_undo runs before any node is removed and create_redo after EndUpdate, so the two
		' calls bracket exactly this removal.
		create_undo()
		TreeView1.BeginUpdate()

		dei = TempHash.GetEnumerator
		Do While dei.MoveNext
			deh = dei.Current
			' Remove detaches each node from its own parent, so selected nodes
			' at any depth are removed, each together with its subtree.
			deh.Value.Remove()
		Loop
		TempHash.Clear()
		TreeView1.EndUpdate()
		create_redo()

	End Sub

	''' <summary>
	''' Fills copy_ar from the current selection and replaces whatever an earlier copy left there. A
	''' full copy keeps the selected nodes themselves. Otherwise each node is reduced to its text,
	''' fore color and font.
	''' </summary>
	Private Sub do_copy(Optional ByVal full_copy As Boolean = False)
		Dim tn As TreeNode
		Dim tn_old As TreeNode
		copy_ar.Clear()
		If full_copy Then
			' Full copy stores references to the live nodes, so their children and Tag go along
			' when do_paste clones them.
			For Each tn In sel_ar
				copy_ar.Add(tn)
			Next
		Else
			' Plain copy builds fresh nodes without children or Tag, so only the single line with
			' its status color and font style is carried over.
			For Each tn_old In sel_ar
				tn = New TreeNode
				tn.Text = tn_old.Text
				tn.ForeColor = tn_old.ForeColor
				tn.NodeFont = tn_old.NodeFont
				copy_ar.Add(tn)
			Next
		End If
	End Sub

	''' <summary>
	''' Inserts the contents of copy_ar. In a non-empty tree they go under the selected node; in an
	''' empty tree they become root nodes.
	''' </summary>
	Private Sub do_paste()

		Dim ntn As TreeNode
		Dim ctn As TreeNode
		Dim actn As TreeNode

		ctn = TreeView1.SelectedNode
		' A non-empty tree needs a target node; with none selected nothing is pasted and no undo
		' step is recorded.
		If TreeView1.Nodes.Count > 0 AndAlso IsNothing(ctn) Then Exit Sub
		create_undo()
		TreeView1.BeginUpdate()
		If TreeView1.Nodes.Count > 0 Then
			For Each ntn In copy_ar
				' Each entry is cloned with its subtree before insertion, so copy_ar keeps its
				' originals and can be pasted again.
				actn = ntn.Clone
				ctn.Nodes.Add(actn)
				' sync_hash walks only the descendants of the pasted node and writes their colors
				' and codes into ht.
				sync_hash(ht, actn)
			Next
		Else
			' With an empty tree the copy_ar nodes themselves are added rather than clones.
			For Each ntn In copy_ar
				TreeView1.Nodes.Add(ntn)
				sync_hash(ht, ntn)
			Next
		End If
		TreeView1.EndUpdate()
		create_redo()
	End Sub
	''' <summary>
	''' Writes one numbered line for the node to the print form's rich text box. The line is set
	''' bold and underlined when the node has children.
	''' </summary>
	Private Sub OLD_get_txt(ByVal node As TreeNode)
		Dim pnode As TreeNode = node
		Dim numbers As New System.Text.StringBuilder

		numbers.Append(node.Index)
		pnode = node.Parent
		Do While pnode IsNot Nothing
			numbers.Insert(0, ".")
			numbers.Insert(0, pnode.Index.ToString)
			pnode = pnode.Parent
		Loop
		Dim rn As String = numbers.ToString
		numbers.Length = 0
		numbers.Append(rn)
		numbers.Append(" " & node.Text & vbCr)
		Dim anfang As Integer
		Dim ende As Integer

		If Not node.FirstNode Is Nothing Then
			anfang = printform.richTextBoxEx1.TextLength
			' The selection length is the whole line including the trailing vbCr, taken before the
			' append, so exactly the new line is formatted.
			ende = numbers.Length
			With printform.richTextBoxEx1
				.AppendText(numbers.ToString)
				.Select(anfang, ende)
				.SetSelectionBold(True)
				.SetSelectionUnderlined(True)
			End With
		Else
			printform.richTextBoxEx1.AppendText(numbers.ToString)
		End If
		' gehe auf kindknoten
		Dim ttn As TreeNode
		' Child nodes are passed to get_txt, which writes them to rtb instead of the print form's
		' box.
		For Each ttn In node.Nodes
			get_txt(ttn)
		Next
	End Sub

#Region "menu"
	Private Sub mnu_cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_cut.Click
		do_copy()
		do_cut()
	End Sub

	Private Sub mnu_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_copy.Click
		do_copy()
	End Sub

	Private Sub mnu_paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_paste.Click
		do_paste()
	End Sub

	Private Sub mnu_new_item_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new_item.Click
		do_new_node()
	End Sub
	''' <summary>
	''' Adds a node and then moves focus to the text box. An empty tree with no selection gets a new
	''' root. A selected node gets a new child that becomes the selection. With no selection in a
	''' non-empty tree, only touched is set and an undo step is created.
	''' </summary>
	Private Sub do_new_node()
		touched = True
		create_undo()
		Dim tn2 As New TreeNode
		If IsNothing(TreeView1.SelectedNode) Then
			' The first root of a new tree resets the undo history through undo_init instead of
			' recording a redo step.
			If TreeView1.Nodes.Count = 0 Then
				Dim tn As New TreeNode
				tn.Text = "Neu Textbaustein"
				tn.NodeFont = New Font("Arial", TreeView1.Font.Size, FontStyle.Regular)
				TreeView1.Nodes.Add(tn)
				TreeView1.SelectedNode = tn
				undo_init()
				modified = True
			End If
		Else
			' A new child gets the same Arial font at the tree's size, is expanded and becomes the
			' selected node, so its text can be typed at once.
			tn2.NodeFont = New Font("Arial", TreeView1.Font.Size, FontStyle.Regular)
			tn2.Text = "Neuer Knoten"
			TreeView1.SelectedNode.Nodes.Add(tn2)
			tn2.Expand()
			TreeView1.SelectedNode = tn2
			modified = True
			create_redo()
		End If

		' focus in edittextbox setzen
		node_text.Select()

	End Sub

	Private Sub mnu_bold_normal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_bold_normal.Click
		set_selected_node_status("bold")
	End Sub

	''' <summary>
	''' Loads another text module into a temporary TreeView and adds a clone of its first root node,
	''' with the whole subtree, under the selected node, or as a root when nothing is selected.
	''' </summary>
	Private Sub mnu_insert_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_insert_file.Click
		Try
			Dim fTreeView As New TreeView
			Dim fht As New Hashtable
			' TXB.ID is read before load_txb, and that earlier ID is passed to
			' get_Textbaustein_info after a load that succeeds.
			Dim fID As Integer = TXB.ID
			fTreeView.Font = New Font("Arial", TreeView1.Font.Size, FontStyle.Bold)
			If Not load_txb(fTreeView, fht) Then
				Exit Sub
			Else
				get_Textbaustein_info(fID)
			End If
			' hier auswahl wieder auf erstes item
			fTreeView.SelectedNode = fTreeView.Nodes.Item(0)

			' Only the first root of the loaded module is taken. Any further root nodes in the
			' file stay in the temporary tree and are discarded.
			Dim ntn As TreeNode = CType(fTreeView.SelectedNode.Clone, TreeNode)
			' A clone with empty text is not inserted, and modified stays unchanged.
			If Not IsNothing(ntn) And ntn.Text <> "" Then
				TreeView1.BeginUpdate()
				If Not IsNothing(TreeView1.SelectedNode) Then
					TreeView1.SelectedNode.Nodes.Add(ntn)
				Else
					TreeView1.Nodes.Add(ntn)
				End If
				TreeView1.EndUpdate()
				' Registers the colors and codes of the inserted subtree's descendants in ht.
				sync_hash(ht, ntn)
				modified = True
			End If
			fTreeView.Nodes.Clear()
		Catch eX As Exception
			' Any failure during loading or insertion is shown with the current TXB.ID, the
			' message and the stack trace, and the tree stays as it was at that point.
			MsgBox(TXB.ID & vbCr & eX.Message & vbCr & eX.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Fehler: Textbaustein Importieren")
		End Try
	End Sub

	''' <summary>
	''' Walks the subtree below ntree, depth first, and records each descendant's status color and
	''' code in ht. ntree itself is not recorded.
	''' </summary>
	Private Sub sync_hash(ByRef ht As Hashtable, ByVal ntree As TreeNode)
		Dim tn As TreeNode
		Dim fc As Integer
		For Each tn In ntree.Nodes
			fc = tn.ForeColor.ToArgb
			' Black counts as no status. Only red, blue and green are stored, under the names
			' "red", "blue" and "green"; any other color is skipped. For example, a node with
			' Color.Blue is saved as "blue".
			If fc <> Color.Black.ToArgb Then
				Select Case fc
					Case Color.Red.ToArgb
						save_color_to_hashtable(tn, "red", ht)
					Case Color.Blue.ToArgb
						save_color_to_hashtable(tn, "blue", ht)
					Case Color.Green.ToArgb
						save_color_to_hashtable(tn, "green", ht)
				End Select
			End If
			' A non-empty Tag is treated as the node's code and stored in ht as a string.
			If tn.Tag <> "" Then
				save_code_to_hashtable(tn, CStr(tn.Tag), ht)
			End If
			' Recursion reaches every level, so a pasted branch three levels deep is fully
			' registered.
			sync_hash(ht, tn)
		Next
	End Sub

	''' <summary>
	''' These three handlers do not set all_nodes, so they use whatever node-or-branch mode the last
	''' handler left.
	''' </summary>
	Private Sub mnu_status_bearbeitung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_status_bearbeitung.Click
		set_selected_node_status("0")
	End Sub

	Private Sub mnu_status_freigegeben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_status_freigegeben.Click
		set_selected_node_status("1")
	End Sub

	Private Sub mnu_status_bearbeitet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_status_bearbeitet.Click
		set_selected_node_status("2")
	End Sub

	''' <summary>
	''' Shows the properties dialog first. The tree is cleared and a new module started only if the
	''' dialog left TXB.created True.
	''' </summary>
	Private Sub mnu_new_tree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new_tree.Click
		reset_selection()
		' neue Properties
		show_properties()

		If TXB.created Then
			TreeView1.Nodes.Clear()
			undo_init()
			Me.Text = "Neuer Textbaustein"
			modified = True
			TreeView1.Tag = ""
		End If
	End Sub

	''' <summary>
	''' A throwaway TreeNode turns the ARGB value stored in node_status into a Color. Its ToString
	''' form is what expand_status receives. Index 0 goes with status "0", index 1 with "1" and
	''' index 2 with "2".
	''' </summary>
	Private Sub mnu_exp_bearbeitung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_exp_bearbeitung.Click
		Dim tn As New TreeNode
		tn.ForeColor = System.Drawing.Color.FromArgb(CType(node_status(0), Int32))
		expand_status(tn.ForeColor.ToString)
		tn = Nothing
	End Sub

	Private Sub mnu_exp_bearbeitet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_exp_bearbeitet.Click
		Dim tn As New TreeNode
		tn.ForeColor = System.Drawing.Color.FromArgb(CType(node_status(2), Int32))
		expand_status(tn.ForeColor.ToString)
		tn = Nothing
	End Sub

	Private Sub mnu_exp_frei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_exp_frei.Click
		Dim tn As New TreeNode
		tn.ForeColor = System.Drawing.Color.FromArgb(CType(node_status(1), Int32))
		expand_status(tn.ForeColor.ToString)
		tn = Nothing
	End Sub

	Private Sub mnu_properties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_properties.Click
		Dim txb_dlg As New txb_choice()
		txb_dlg.ShowDialog()
		'neue Einstellungen im TXT-Choice
		Me.Text = "Textbaustein: " & TXB.name
	End Sub

	''' <summary>
	''' spellcheck is set True before the check; if it is still True afterwards, the completion
	''' message is shown.
	''' </summary>
	Private Sub mnu_spell_check_single_text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_spell_check_single_text.Click
		spellcheck = True
		Dim cs As New clsSpellMe
		cs.InitializeMe()
		node_text.Text = cs.SpellMe(node_text.Text)
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information, )
	End Sub

	Private Sub mnu_status_options_subnodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_status_options_subnodes.Click
		mnu_status_options_subnodes.Checked = Not mnu_status_options_subnodes.Checked
	End Sub
#End Region

	''' <summary>
	''' Writes a heading with the module name, then every node as a numbered line, into rtb and
	''' saves it as an RTF file chosen by the user.
	''' </summary>
	Private Sub txb_export_rtf(ByVal TV As TreeView)
		rtb.Clear()
		' The emptiness test reads TreeView1, while the lines are taken from the TV argument.
		If TreeView1.Nodes.Count > 0 Then
			SFD.InitialDirectory = path
			SFD.FileName = ""
			SFD.DefaultExt = "rtf"
			SFD.Filter = "RTF Datei | *.rtf"
			SFD.ShowDialog()
			' An empty file name after the dialog means it was cancelled, so nothing is written.
			If SFD.FileName = "" Then Exit Sub
		Else
			MsgBox("Es wurde kein Textbaustein zum exportieren ausgewählt", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly)
			Exit Sub
		End If
		rtb.AppendText("Textbaustein: " & TXB.name)

		rtb.AppendText(vbCrLf)
		rtb.AppendText(vbCrLf)

		Dim stn As TreeNode
		' Each root starts its own depth-first pass through get_txt, so the file lists nodes in
		' tree order.
		For Each stn In TV.Nodes
			get_txt(stn)
		Next
		rtb.AppendText(vbCrLf)
		rtb.SaveFile(SFD.FileName)
	End Sub
	''' <summary>
	''' Prefixes the node text with its outline number, built from the zero-based Index of the node
	''' and each ancestor, appends the line to rtb and then recurses into the children. For example,
	''' the third child of the second root gets "1.2".
	''' </summary>
	Private Sub get_txt(ByVal node As TreeNode)
		Dim pnode As TreeNode = node
		Dim numbers As New System.Text.StringBuilder

		numbers.Append(node.Index)
		pnode = node.Parent
		' Ancestors are prepended one by one while walking up to the root, so the root's index
		' ends up leftmost.
		Do While pnode IsNot Nothing
			numbers.Insert(0, ".")
			numbers.Insert(0, pnode.Index.ToString)
			pnode = pnode.Parent
		Loop
		Dim rn As String = numbers.ToString
		numbers.Length = 0
		numbers.Append(rn)
		numbers.Append(" " & node.Text & vbCrLf)
		' gehe auf kindknoten
		rtb.AppendText(numbers.ToString)
		Dim ttn As TreeNode
		For Each ttn In node.Nodes
			get_txt(ttn)
		Next

	End Sub
	''' <summary>
	''' Sets bold or regular style only on the selected node or nodes, following the new state of
	''' the check box.
	''' </summary>
	Private Sub check_structure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_structure.Click
		all_nodes = False
		If check_structure.Checked Then
			set_selected_node_status("bold")
		Else
			set_selected_node_status("regular")
		End If
	End Sub

	''' <summary>
	''' Clearing txt_code.Modified after the search marks the entered code as already searched.
	''' </summary>
	Private Sub btn_code_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_code_search.Click
		search_code(TreeView1, txt_code.Text, ht)
		txt_code.Modified = False
	End Sub

	Private Sub mnu_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_delete.Click
		do_delete()
	End Sub

	Private Sub mnu_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_close.Click
		Me.Close()
	End Sub

	Private Sub mnu_import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import.Click
		txb_import(TreeView1)
	End Sub

	Private Sub mnu_export_xml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_xml.Click
		txb_export_xml(TreeView1)
	End Sub

	Private Sub mnu_export_rtf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_rtf.Click
		txb_export_rtf(TreeView1)
	End Sub

	''' <summary>
	''' Saves the selected node's branch as a separate module named "&lt;module name&gt;_&lt;node
	''' text&gt;" with owner_version 0. Afterwards the name, ID and owner_version of the open module
	''' are restored.
	''' </summary>
	Private Sub mnu_save_partial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save_partial.Click
		If IsNothing(TreeView1.SelectedNode) Then Exit Sub
		Dim t2N As TreeNode = TreeView1.SelectedNode
		If Not TreeView1.SelectedNode Is Nothing Then
			' A selected node without children is not saved.
			If t2N.Nodes.Count > 0 Then
				Dim s As String = TXB.name
				Dim i As Integer = TXB.ID
				Dim j As Integer = TXB.owner_version
				' The values are saved first because export_textbaustein works on the shared TXB
				' record, and the open module must keep its own identity afterwards.
				TXB.owner_version = 0
				TXB.name = TXB.name & "_" & t2N.Text
				export_textbaustein(t2N)
				TXB.name = s
				TXB.ID = i
				TXB.owner_version = j
			End If
		Else
			MsgBox("Es wurde kein Textbaustein zum Speichern ausgewählt.", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly)
		End If
	End Sub

	Private Sub mnu_full_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_full_copy.Click
		do_copy(True)
	End Sub

	Private Sub mnu_full_cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_full_cut.Click
		do_copy(True)
		do_cut()
	End Sub

	''' <summary>
	''' The Knoten handlers set all_nodes False so only the selected node changes. The Zweig
	''' handlers set it True so the whole branch below changes too.
	''' </summary>
	Private Sub mnu_InBearbeitung_Knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_InBearbeitung_Knoten.Click
		all_nodes = False
		set_selected_node_status("0")
	End Sub

	Private Sub mnu_Freigegeben_Knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Freigegeben_Knoten.Click
		all_nodes = False
		set_selected_node_status("1")
	End Sub

	Private Sub mnu_bearbeitet_knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_bearbeitet_knoten.Click
		all_nodes = False
		set_selected_node_status("2")
	End Sub

	Private Sub mnu_InBearbeitung_Zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_InBearbeitung_Zweig.Click
		all_nodes = True
		set_selected_node_status("0")
	End Sub

	Private Sub mnu_Freigegeben_Zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Freigegeben_Zweig.Click
		all_nodes = True
		set_selected_node_status("1")
	End Sub

	Private Sub mnu_Bearbeitet_Zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Bearbeitet_Zweig.Click
		all_nodes = True
		set_selected_node_status("2")
	End Sub

	Private Sub mnu_inhalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_inhalt.Click
		set_selected_node_status("regular")
	End Sub

	Private Sub mnu_struktur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_struktur.Click
		set_selected_node_status("bold")
	End Sub

	Private Sub mnu_new_node_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new_node.Click
		do_new_node()
	End Sub

	Private Sub mnu_copy_zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_copy_zweig.Click
		do_copy(True)
	End Sub

	Private Sub mnu_cut_zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_cut_zweig.Click
		do_copy(True)
		do_cut()
	End Sub

	Private Sub cm_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_delete.Click
		do_delete()
	End Sub

	Private Sub cm_InBearbeitung_Knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_InBearbeitung_Knoten.Click
		all_nodes = False
		set_selected_node_status("0")
	End Sub

	Private Sub cm_Freigegeben_knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_Freigegeben_knoten.Click
		all_nodes = False
		set_selected_node_status("1")
	End Sub

	Private Sub cm_InBearbeitung_Zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_InBearbeitung_Zweig.Click
		all_nodes = True
		set_selected_node_status("0")
	End Sub

	Private Sub cm_Freigegeben_Zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_Freigegeben_Zweig.Click
		all_nodes = True
		set_selected_node_status("1")
	End Sub

	Private Sub cm_bearbeitet_knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_bearbeitet_knoten.Click
		all_nodes = False
		set_selected_node_status("2")
	End Sub

	Private Sub cm_bearbeitet_zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_bearbeitet_zweig.Click
		all_nodes = True
		set_selected_node_status("2")
	End Sub

	Private Sub cm_inhalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_inhalt.Click
		set_selected_node_status("regular")
	End Sub

	Private Sub cm_struktur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_struktur.Click
		set_selected_node_status("bold")
	End Sub

	' Textboxcontextmenu - cut copy paste
	Private Sub tcm_copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcm_copy.Click
		Clipboard.SetDataObject(node_text.SelectedText)
	End Sub

	Private Sub tcm_cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcm_cut.Click
		Clipboard.SetDataObject(node_text.SelectedText)
		node_text.SelectedText = ""
	End Sub

	''' <summary>
	''' Pastes only text. A selection in the box is replaced; without one, the clipboard text is
	''' added at the end of the box, not at the caret.
	''' </summary>
	Private Sub tcm_paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcm_paste.Click
		Dim iData As IDataObject = Clipboard.GetDataObject()
		If iData.GetDataPresent(DataFormats.Text) Then
			If node_text.SelectedText <> "" Then
				node_text.SelectedText = CType(iData.GetData(DataFormats.Text), String)
			Else
				node_text.Text = node_text.Text & CType(iData.GetData(DataFormats.Text), String)
			End If
		End If
	End Sub


	Private Sub tcm_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcm_delete.Click
		node_text.Clear()
	End Sub

	Private Sub tcm_select_all_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcm_select_all.Click
		node_text.Select()
		node_text.SelectAll()
	End Sub

	Private Sub mnu_spell_check_whole_tree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_spell_check_whole_tree.Click
		spellcheck = True
		spellcheck_whole_tree()
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)
	End Sub
	''' <summary>
	''' Checks the branch under the first root node, then copies the text of the last visited node
	''' into the edit box and ends the checker session through abbrechen.
	''' </summary>
	Private Sub spellcheck_whole_tree()
		If TreeView1.Nodes.Count = 0 Then Exit Sub
		Try
			Dim cs As New clsSpellMe
			Dim tn As TreeNode
			' Only Nodes(0) is walked, so further root nodes are left out.
			tn = TreeView1.Nodes(0)
			spellcheck_zweig(tn, cs)
			' spellcheck_zweig leaves the last checked node selected, and this line shows its
			' corrected text in the edit box.
			node_text.Text = TreeView1.SelectedNode.Text
			cs.abbrechen()
			cs = Nothing
		Catch eX As Exception
			MsgBox(eX.Message & vbCr & eX.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Rechtschreibprüfung Gesamter Textbaustein")
		End Try

	End Sub
	''' <summary>
	''' Checks one node and then its children, depth first, with the same checker instance. It stops
	''' as soon as spellcheck becomes False.
	''' </summary>
	Private Sub spellcheck_zweig(ByVal node As TreeNode, ByRef c As clsSpellMe)
		If Not spellcheck Then Exit Sub
		' node expand, um subnods anzuzeigen!!!
		node.Expand()
		' Each node is expanded and selected before it is checked, so the node being corrected is
		' visible in the tree.
		TreeView1.SelectedNode = node
		Dim sb As New System.Text.StringBuilder
		If spellcheck Then

			sb.Length = 0
			sb.Append(spell_check(node.Text, c))
			' An empty result from the checker leaves the node text unchanged rather than blanking
			' it.
			If sb.Length > 0 Then
				node.Text = sb.ToString
			End If
			' in sb steht nun der neue txt
			' nextnode
			Dim tn As TreeNode
			For Each tn In node.Nodes
				spellcheck_zweig(tn, c)
				' The flag is rechecked after each child, so a cancel deep in the tree also stops
				' the loops of all parent levels.
				If Not spellcheck Then Exit Sub
			Next
		End If
	End Sub

	Private Function spell_check(ByVal testo As String, ByVal c As clsSpellMe) As String

		spell_check = c.SpellMe(testo)
	End Function

	Private Sub mnu_spell_check_markierter_knoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_spell_check_markierter_knoten.Click
		spellcheck = True
		spellcheck_markierter_knoten()
		node_text.Text = TreeView1.SelectedNode.Text
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)

	End Sub
	''' <summary>
	''' Checks only the text of each selected node, not its children. An exception stops the loop
	''' and shows the last checked result from sb.
	''' </summary>
	Private Sub spellcheck_markierter_knoten()
		Dim sb As New System.Text.StringBuilder

		Try
			Dim c As New clsSpellMe
			Dim tn As TreeNode
			For Each tn In sel_ar
				If Not spellcheck Then Exit For
				sb.Length = 0
				sb.Append(spell_check(tn.Text, c))
				If sb.Length > 0 Then
					tn.Text = sb.ToString
				End If
			Next
		Catch eX As Exception
			MsgBox(sb.ToString & vbCr & eX.Message & vbCr & eX.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Rechtschreibprüfung markierter Knoten")
		End Try
	End Sub

	Private Sub mnu_spell_check_markierter_zweig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_spell_check_markierter_zweig.Click
		spellcheck = True
		spellcheck_markierter_zweig()
		node_text.Text = TreeView1.SelectedNode.Text
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)
	End Sub

	''' <summary>
	''' Checks the whole branch under each selected node with one checker instance and ends the
	''' session through abbrechen afterwards.
	''' </summary>
	Private Sub spellcheck_markierter_zweig()
		Dim tn As TreeNode
		Dim c As clsSpellMe
		Dim tht As Hashtable

		Try
			' The selected nodes are first copied into a separate table, so later changes to
			' sel_ar do not alter the list being walked.
			tht = New Hashtable
			Dim i As Integer
			c = New clsSpellMe
			For Each tn In sel_ar
				tht.Add(i, tn)
				i += 1
			Next
			Dim hent As DictionaryEntry
			Dim hei As IDictionaryEnumerator
			hei = tht.GetEnumerator
			' Branches are visited in the table's enumeration order, which a Hashtable does not
			' tie to the order of its integer keys.
			Do While hei.MoveNext
				hent = hei.Current
				If Not spellcheck Then Exit Do
				tn = hent.Value
				spellcheck_zweig(tn, c)
			Loop
			c.abbrechen()
			c = Nothing
		Catch eX As Exception
			MsgBox(eX.Message & vbCr & eX.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Rechtschreibprüfung markierter Zweig")
		End Try
	End Sub

	' doppelt wegen auswahl

	Private Sub cmn_spell_check_mk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmn_spell_check_mk.Click
		spellcheck = True
		spellcheck_markierter_knoten()
		node_text.Text = TreeView1.SelectedNode.Text
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)
	End Sub

	Private Sub cmn_spell_check_mz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmn_spell_check_mz.Click
		spellcheck = True
		spellcheck_markierter_zweig()
		node_text.Text = TreeView1.SelectedNode.Text
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)
	End Sub

	Private Sub cmn_spell_check_whole_tree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmn_spell_check_whole_tree.Click
		spellcheck = True
		spellcheck_whole_tree()
		If spellcheck Then MsgBox("Rechtschreibprüfung beendet", MsgBoxStyle.Information)
	End Sub

	Private Sub check_structure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_structure.CheckedChanged

	End Sub

	''' <summary>
	''' The tree's context menu cut and copy always use full copy, whereas the main menu's plain cut
	''' and copy take only the node lines.
	''' </summary>
	Private Sub cm_cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_cut.Click
		do_copy(True)
		do_cut()
	End Sub

	Private Sub cm_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_copy.Click
		do_copy(True)
	End Sub

	Private Sub cm_paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_paste.Click
		do_paste()
	End Sub

	''' <summary>
	''' Clears the current multi-selection through reset_selection.
	''' </summary>
	Private Sub cm_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_reset.Click
		reset_selection()
	End Sub
End Class
