' Edits a tree of text blocks ("Textbaustein") that is stored as XML in the database. On load, a
' record is picked in frm_select and written to a temporary file named after its ID under
' WSS.AppPath. XML_To_Tree then fills the TreeView and the hashtable ht from that file, and the
' file is deleted. Saving runs the other way: the selected node's code goes into ht, Tree_To_XML
' writes a temporary file, and that file is inserted or updated in the database depending on
' WSS.TXB.ID. Search and replace, multi-selection and cut share form-level state
' (testo/conta/found/quit, status/sel_ar/startnode, modified/touched), and edits are bracketed by
' create_undo and create_redo.
Imports WSS
Imports DotNetWidgets
Imports Microsoft.Office.Interop
Imports ADODB
Imports ActiveReports.Interop
Imports ActiveReports
Imports ActiveReports.Viewer
Imports System.IO
Imports System.Windows.Forms
Imports System.Collections
Imports EndUserDesigner.clsXMLNode
Imports EndUserDesigner.clsXMLNodes

Partial Public Class testxml
    Inherits System.Windows.Forms.Form

#Region " Vars "

#End Region

#Region " Controls "
#End Region

#Region " Form events"

    ''' <summary>
    ''' The internal menu and info panel are shown only when WSS.intern_use is set, and partial save
    ''' is disabled in the demo version. ht is seeded with a "void" entry, the first root node is
    ''' selected if one exists, and the title is taken from WSS.TXB.name.
    ''' </summary>
    Private Sub testxml_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'hide interne Infos auf normalem User
        If WSS.intern_use Then
            mnu_extras.Visible = True
            Panel_info.Visible = True
        Else
            mnu_extras.Visible = False
            Panel_info.Visible = False
        End If

        If WSS.demo_version = True Then
            'disabel "save partial" button from menubar
            mnu_save_partial.Enabled = False
        End If

        With ttip
            ' ToolTip delays are in milliseconds: a tip stays 5 s, appears after 1 s and re-shows
            ' after 0.5 s when moving between controls.
            .AutoPopDelay = 5000
            .InitialDelay = 1000
            .ReshowDelay = 500
            .ShowAlways = True
        End With

        'initialisiere hash von textbausteine
        ht.Add("void", "void")
        If TreeView1.Nodes.Count > 0 Then TreeView1.SelectedNode = TreeView1.Nodes(0)
        Me.Width = 800
        Me.Height = 600
        Me.Text = "Textbaustein: " & WSS.TXB.name
    End Sub 'Form Load

    ''' <summary>
    ''' Prompts only when modified or touched is set. No lets the form close without saving, Cancel
    ''' sets e.Cancel to keep it open, and Yes runs save_txb and then lets the close continue.
    ''' </summary>
    Private Sub testxml_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Select Case modified Or touched
            Case True
                Dim msg As String = "Wollen Sie die vorgenommenen Anderungen speichern ?"
                Select Case MsgBox(msg, MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.No
                        Exit Sub
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                        Exit Sub
                    Case MsgBoxResult.Yes
                        save_txb()
                End Select
        End Select
    End Sub

    'load xml textbaustein zu treeview
    Private Sub TXBLoad_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXBLoad.Click
        'last action 
        load_txb(TreeView1, ht)
        ' load_txb's Boolean result is ignored, so undo_init runs here whether or not a record was
        ' picked.
        undo_init()
    End Sub    'TXBload_click

    'import xml zu treeview
    Private Function txb_import(ByVal Tree As TreeView) As Boolean
        ' Reset returns the dialog to defaults, including an empty FileName, so the empty check
        ' below detects a cancelled dialog because ShowDialog's result is not read.
        OFD.Reset()
        OFD.InitialDirectory = path
        OFD.DefaultExt = "xml"
        OFD.Filter = "XML Datei | *.xml"
        OFD.Title = "TextBaustein Importieren"
        OFD.ShowDialog()

        If OFD.FileName <> "" Then
            ' The tree's Tag keeps the imported file's path.
            Tree.Tag = OFD.FileName
            Me.Cursor = Cursors.WaitCursor
            TreeView1.Cursor = Cursors.WaitCursor
            ' Repainting is suspended while the tree is filled; cursor and update state are always
            ' applied to TreeView1, even when Tree is another control.
            TreeView1.BeginUpdate()
            System.Windows.Forms.Application.DoEvents()
            ' Fills Tree and ht from the chosen file without removing entries already in ht.
            db_functions.XML_To_Tree(Tree, OFD.FileName, ht)
            Me.Text = OFD.FileName
            Me.Cursor = Cursors.Default
            TreeView1.Cursor = Cursors.Arrow
            TreeView1.EndUpdate()
            System.Windows.Forms.Application.DoEvents()
            undo_init()
            Return True
        Else
            Return False
        End If
    End Function 'txb_import

    'read txb from DB, read xml file, convert xml file to treeview and delete xml file
    Private Function load_txb(ByVal tree As TreeView, ByRef hash As Hashtable) As Boolean
        ' tmp_ID keeps the record ID in effect before the dialog, so it can be put back.
        Dim tmp_ID As Integer
        Try
            tmp_ID = WSS.TXB.ID
            ' The ID is cleared so that a value above 0 after the dialog can only come from a row
            ' picked in frm_select. The old ID is put back when no row is picked or the tree is not TreeView1.
            WSS.TXB.ID = 0
            ' ht is emptied before the dialog opens, so it stays empty even when the user picks
            ' nothing.
            hash.Clear()
            Dim txb_frm As New frm_select
            With txb_frm
                .table = "T_TXB"
                .Icon = WSS.txb_icon
                .show_select_button = False
                .ShowDialog()
            End With
            If WSS.TXB.ID > 0 Then
                Me.Cursor = Cursors.WaitCursor
                TreeView1.Cursor = Cursors.WaitCursor
                TreeView1.BeginUpdate()
                System.Windows.Forms.Application.DoEvents()
                ' Header info is read only for the main tree; other trees just receive the
                ' content.
                If tree Is TreeView1 Then get_Textbaustein_info(WSS.TXB.ID)
                do_load_textbaustein(tree, hash)
                ' When loading into another tree, the main tree's record ID is restored so later
                ' saves still target it.
                If tree IsNot TreeView1 Then WSS.TXB.ID = tmp_ID
                Return True
            Else
                WSS.TXB.ID = tmp_ID
                Return False
            End If
        Catch ex As Exception
            ' After the message the function ends without a Return, so it yields False, the
            ' Boolean default.
            MsgBox(WSS.TXB.ID & vbCr & tmp_ID & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Textbaustein laden")
        End Try
    End Function    'load_txb routine

    ''' <summary>
    ''' Needs the caller to have called BeginUpdate on TreeView1, because the Finally block calls
    ''' EndUpdate. The temporary file has no extension: for ID 42 it is AppPath\42.
    ''' </summary>
    Public Sub do_load_textbaustein(ByVal tree As TreeView, ByRef hash As Hashtable)
        Dim file As String
        Try
            file = WSS.AppPath & "\" & WSS.TXB.ID.ToString
            db_file.read_txb_from_DB(file, WSS.TXB.ID)
            db_functions.XML_To_Tree(tree, file, hash)
            Me.Text = "Textbaustein: " & WSS.TXB.name
            undo_init()
            If WSS.intern_use Then
                ' Node counts are refreshed only for internal users, matching the info panel shown
                ' in Load.
                count_nodes()
            End If
        Catch ex As Exception
            MsgBox(file & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: DB Textbaustein laden")
        Finally
            ' The temporary file is deleted whether conversion succeeded or threw, and cursors and
            ' updating are restored in every case.
            If System.IO.File.Exists(file) Then Kill(file)
            Me.Cursor = Cursors.Default
            TreeView1.Cursor = Cursors.Arrow
            TreeView1.EndUpdate()
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub 'do_load_textbaustein

    'save textbaustein zu xml file 
    Private Sub TXBSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXBSave.Click
        save_txb()
    End Sub 'txbsave_click

    ''' <summary>
    ''' The code text of the selected node is copied into ht first, so the last edit in txt_code is
    ''' part of the XML written by do_save.
    ''' </summary>
    Private Sub save_txb()
        If Not TreeView1.SelectedNode Is Nothing Then
            db_functions.save_code_to_hashtable(TreeView1.SelectedNode, txt_code.Text, ht)
        End If
        do_save()
    End Sub

    'save xml file to DB
    Private Sub do_save()
        Dim file As String
        Try
            ' An empty name means the record does not exist yet: show_properties opens txb_choice,
            ' and the save is dropped unless that dialog set WSS.TXB.created.
            If WSS.TXB.name = "" Then
                show_properties()
                If Not WSS.TXB.created Then
                    Exit Sub
                End If
            End If
            If TreeView1.Nodes.Count > 0 Then
                ' Commits any pending node_text edit into the selected node before the tree is
                ' serialised.
                node_text_update()
                Dim node As TreeNode
                node = TreeView1.Nodes(0)
                file = WSS.AppPath & "\" & WSS.TXB.ID.ToString
                ' Only the first root node and its subtree are written.
                db_functions.Tree_To_XML(node, file, ht)
                ' ID 0 marks a record never stored, so it is inserted; any other ID updates the
                ' existing row.
                If WSS.TXB.ID = 0 Then
                    db_file.Write_TXB_To_DB(file)
                    Kill(file)
                Else
                    db_file.update_txb_to_DB(file)
                    Kill(file)
                End If
                ' Clearing both flags stops the Closing handler from prompting again.
                modified = False
                touched = False
            Else
                MsgBox("Es wurde kein Textbaustein zum Speichern ausgewählt.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(file & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: DB Textbaustein speichern")
        End Try
    End Sub

    'export treeview to xml
    Private Sub txb_export_xml(ByVal TV As TreeView)
        Dim node As TreeNode
        Try
            If TV.Nodes.Count > 0 Then
                ' FileName is cleared so that a cancelled dialog leaves it empty and nothing is
                ' written.
                SFD.FileName = ""
                SFD.InitialDirectory = path
                SFD.DefaultExt = "xml"
                SFD.Filter = "XML Datei | *.xml"
                SFD.ShowDialog()
                If SFD.FileName <> "" Then
                    node = TV.Nodes(0)
                    db_functions.Tree_To_XML(node, SFD.FileName, ht)
                    Me.Text = SFD.FileName
                    ' Only modified is cleared here; touched keeps its value, so closing can still
                    ' prompt.
                    modified = False
                End If
            Else
                MsgBox("Es wurde kein Textbaustein zum exportieren ausgewählt", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(SFD.FileName.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Textbaustein zu Datei exportieren")
        End Try
    End Sub

    'create a new textbaustein (Insert into (+))
    Private Sub show_properties()
        ' created is reset and neue is set before the dialog, so created is True afterwards only
        ' if txb_choice set it; otherwise neue is cleared again.
        WSS.TXB.created = False
        WSS.TXB.neue = True
        Dim frm As New txb_choice
        frm.ShowDialog()
        If Not WSS.TXB.created Then
            WSS.TXB.neue = False
        End If
    End Sub

    'export part of tree
    Private Sub export_textbaustein(ByVal root As TreeNode)
        ' Stores the subtree under root as its own record named WSS.TXB.name, asking for a new
        ' name while that name is taken.
        Dim qry As String
        Dim filename As String
        Dim was_existing As Boolean 'Textbaustein Name existiert schon ? 
        Dim existing_ID As String
        Try
            db_functions.save_code_to_hashtable(TreeView1.SelectedNode, txt_code.Text, ht)

            'prüfen ob Textbaustein Name schon existiert, wenn ja der neuen Name abfragen
            Do
                ' Single quotes are doubled for SQL, so a name like O'Neil is queried as
                ' 'O''Neil'.
                qry = "select id from t_txb where name = '" & Replace(WSS.TXB.name, "'", "''") & "'"
                existing_ID = db_functions.one_shot_query(qry, False)
                ' An empty result means the name is free, so the loop ends and the subtree is
                ' inserted as a new record.
                Select Case existing_ID
                    Case ""
                        Exit Do
                    Case Else
                        ' WSS.TXB.ID is set to the clashing row's ID before the user answers. Yes
                        ' overwrites that row, No falls through to ask for another name, and
                        ' Cancel aborts.
                        WSS.TXB.ID = CInt(existing_ID)
                        Select Case MsgBox("Diese Textbaustein Name existiert schon; möchten Sie überschreiben ?", MsgBoxStyle.YesNoCancel)
                            Case MsgBoxResult.Yes
                                was_existing = True
                                Exit Do
                            Case MsgBoxResult.No
                            Case MsgBoxResult.Cancel
                                Exit Sub
                        End Select
                        WSS.TXB.name = InputBox("Bitte geben Sie eine Name für das exportiertes Textbaustein an", "Textbaustein exportieren", WSS.TXB.name)
                        ' An empty answer, including a cancelled InputBox, aborts the export;
                        ' otherwise the loop checks the new name again.
                        If WSS.TXB.name = "" Then
                            Exit Sub
                        End If
                End Select
            Loop

            'Textbaustein in DB schreiben (neu oder überschreiben)
            filename = WSS.AppPath & "\partial"
            db_functions.Tree_To_XML(root, filename, ht)
            If was_existing Then
                db_file.update_txb_to_DB(filename)
            Else
                db_file.Write_TXB_To_DB(filename)
            End If
            ' The fixed file AppPath\partial is reused for every export and deleted after the
            ' database write.
            Kill(filename)
        Catch ex As Exception
            MsgBox(qry & vbCr & filename & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Textbaustein exportieren")
        End Try
    End Sub

    ''' <summary>
    ''' Handles tool2's search actions inside one undo/redo pair. testo is the last searched text
    ''' and conta is how many hits FIND has already stepped through.
    ''' </summary>
    Private Sub tool1_click(ByVal action As String) Handles tool2.search_click
        create_undo()

        ' A changed search text resets conta, so the next FIND starts from the first hit.
        If testo <> tool2.CB_text Then
            conta = 0
        End If
        Select Case action
            ' REPLACE touches only the selected node. When ch_match is set the comparison is
            ' case-sensitive; otherwise UCase is compared and Replace uses CompareMethod.Text.
            Case "REPLACE"
                If TreeView1.SelectedNode Is Nothing Then Exit Select
                If tool2.ch_match Then 'se si cerca MATCHING CASE
                    If tool2.ch_whole Then ' se si cerca STRINGA TOTALE
                        If TreeView1.SelectedNode.Text = tool2.CB_text Then
                            TreeView1.SelectedNode.Text = tool2.replace_text
                        End If
                    Else
                        If InStr(TreeView1.SelectedNode.Text, tool2.CB_text) Then  'cerco nella stringa del nodo
                            TreeView1.SelectedNode.Text = Replace(TreeView1.SelectedNode.Text, CStr(tool2.CB_text), tool2.replace_text)
                        End If
                    End If
                Else    'MATCH CASE FALSO
                    If tool2.ch_whole Then
                        If UCase(TreeView1.SelectedNode.Text) = UCase(tool2.CB_text) Then TreeView1.SelectedNode.Text = tool2.replace_text
                    Else
                        If InStr(UCase(TreeView1.SelectedNode.Text), UCase(tool2.CB_text)) Then
                            TreeView1.SelectedNode.Text = Replace(TreeView1.SelectedNode.Text, CStr(tool2.CB_text), tool2.replace_text, 1, -1, CompareMethod.Text)
                        End If
                    End If
                End If 'check MATCH
                ' The replaced hit usually no longer matches, which moves later hits down by one.
                ' For example, with conta 3 the next FIND would skip a hit, so conta becomes 2 and
                ' FIND then selects the node after the replaced one.
                conta = conta - 1
                If conta < 0 Then conta = 0
            Case "CANCEL"
                ' CANCEL discards the edit box contents by reloading the selected node's text.
                If Not TreeView1.SelectedNode Is Nothing Then node_text.Text = TreeView1.SelectedNode.Text
            Case "FIND", "REPLACE_ALL"
                testo = tool2.CB_text
                search_and_replace(action)
        End Select
        ' After every action except FIND, the edit box is synced to the selected node.
        If action <> "FIND" And Not TreeView1.SelectedNode Is Nothing Then node_text.Text = TreeView1.SelectedNode.Text
        TreeView1.Focus()
        create_redo()
    End Sub 'Tool1_click

    Private Sub Tool_collapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_collapse.Click
        TreeView1.BeginUpdate()
        TreeView1.CollapseAll()
        TreeView1.EndUpdate()
        ' Collapsing also clears the multi-selection, because hidden nodes cannot be part of a
        ' visible range.
        reset_selection()
    End Sub

    Private Sub Tool_Expand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Expand.Click
        TreeView1.BeginUpdate()
        TreeView1.ExpandAll()
        TreeView1.EndUpdate()
    End Sub

    '----cerca e modifica, il testo è tool2.CB_text
    Private Sub search_and_replace(ByVal action As String)
        Dim node As TreeNode
        quit = False 'setup per interruzione ricorsione
        found = 0 'per controllo CONTA (istanza da cui partire su STESSO controllo)
        For Each node In TreeView1.Nodes
            scan_node(node, action)
        Next
        'gestione caso di riinizio ciclo (IN MODO RICORSIVO) 
        If quit = False And found > 0 Then
            If found = conta Then 'caso di RIPARTENZA !!!
                conta = 0 'si è raggiunta l'ultima istanza trovata, resetto i contatori
                found = 0
                search_and_replace(action) 'si riparte dall'inizio
            End If
        End If
    End Sub 'search_replace

    ''' <summary>
    ''' Line breaks are stripped because node text is single-line. An empty result is not applied;
    ''' the box is refilled from the node instead, so a node's text can never be blanked this way.
    ''' </summary>
    Private Sub node_text_update()
        If TreeView1.Nodes.Count = 0 Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        node_text.Text = Replace(node_text.Text, vbLf, "")   'vbLf
        node_text.Text = Replace(node_text.Text, vbCr, "")   'vbCr
        If node_text.Text <> "" Then
            TreeView1.SelectedNode.Text = node_text.Text
            modified = True
        Else
            node_text.Text = TreeView1.SelectedNode.Text
        End If
    End Sub

    'initial count
    Public Function count_nodes() As Object
        Dim rootNode As TreeNode
        If TreeView1.Nodes.Count <> 0 Then
            tot_nodes = 1
            content_nodes = 0
            structure_nodes = 0
            rootNode = TreeView1.Nodes(0)
            If rootNode.NodeFont.Bold = True Then
                structure_nodes = structure_nodes + 1
            Else
                content_nodes = content_nodes + 1
            End If
            recursive(rootNode)
            lbl_total_nodes.Text = CStr(tot_nodes)
            lbl_structure_nodes.Text = CStr(structure_nodes)
            lbl_content_nodes.Text = CStr(content_nodes)
        End If
    End Function

    'Recursive è la procedura richiamata immediatamente sotto e che viene sviluppata
    Private Function recursive(ByVal node As TreeNode)
        Dim case_insensitive As Boolean = CBool(tool2.ch_match)
        Dim child As TreeNode
        Dim whole_word As Boolean = CBool(tool2.ch_whole)
        For Each child In node.Nodes
            'conto totali
            tot_nodes += 1
            'conto contenuti
            If child.NodeFont.Bold = True Then
                structure_nodes = structure_nodes + 1
            Else
                content_nodes = content_nodes + 1
            End If
            recursive(child)
        Next
    End Function 'recursive

    ''' <summary>
    ''' Toggles sn and en, then walks NextVisibleNode from sn, toggling each node until en is
    ''' reached. en must therefore lie below sn among the visible nodes; handle_selection orders
    ''' them by Bounds.Top.
    ''' </summary>
    Private Sub select_range(ByVal sn As TreeNode, ByVal en As TreeNode)
        Try
            select_node(sn)
            select_node(en)
            Do While True
                sn = sn.NextVisibleNode
                If sn Is en Then Exit Do
                select_node(sn)
            Loop
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Knoten range markierung")
        End Try
    End Sub

    ''' <summary>
    ''' Colours node and its whole subtree, and clears every Tag in it except the value "e".
    ''' </summary>
    Private Sub colora_tutti(ByVal node As TreeNode, ByVal colore As Color)
        Dim n As TreeNode
        node.BackColor = colore
        If node.Tag <> "e" Then node.Tag = ""
        For Each n In node.Nodes
            colora_tutti(n, colore)
        Next
    End Sub

    ''' <summary>
    ''' status encodes the modifier held while the tree has focus: 3 for Shift (range), 2 for Ctrl
    ''' (toggle). handle_selection reads it.
    ''' </summary>
    Private Sub testxml_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If TreeView1.Focused Then
            Select Case e.KeyCode
                Case Keys.ShiftKey
                    status = 3
                Case Keys.ControlKey
                    status = 2
                Case Keys.Delete
                    do_delete()
            End Select
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Releasing Shift or Ctrl returns status to 1, a plain single selection, whatever control has
    ''' focus.
    ''' </summary>
    Private Sub testxml_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey, Keys.ControlKey
                status = 1
        End Select
        Application.DoEvents()
    End Sub

    Private Sub TreeView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        ' A click copies the node's text into the search box, ready to FIND further occurrences.
        If Not TreeView1.SelectedNode Is Nothing Then tool2.CB_text = TreeView1.SelectedNode.Text
    End Sub

    ''' <summary>
    ''' With status 1, the selection becomes just this node and it becomes the range anchor. With
    ''' Ctrl, the node is toggled and becomes the new anchor. With Shift, the selection is cleared
    ''' and every visible node between anchor and node is selected.
    ''' </summary>
    Public Sub handle_selection(ByVal node As TreeNode)
        Select Case status
            Case 1
                reset_selection()
                select_node(node)
                startnode = node
            Case 2, 3
                select_node(node)
                If status = 3 Then 'modal - end of selection
                    reset_selection()
                    'se clicco sullo stesso nodo, non devo fare niente
                    endnode = node
                    ' The same row means the anchor was clicked again, so the range stays empty.
                    If endnode.Bounds.Top = startnode.Bounds.Top Then
                        Exit Sub
                    End If
                    TreeView1.BeginUpdate()
                    ' Bounds.Top grows downwards, so a larger value means the clicked node lies
                    ' below the anchor; for example, anchor at 40 and click at 100 gives
                    ' select_range(anchor, click).
                    If endnode.Bounds.Top > startnode.Bounds.Top Then
                        'select range from top-down
                        select_range(startnode, endnode)
                    Else
                        select_range(endnode, startnode)
                    End If
                    TreeView1.EndUpdate()
                Else 'still selecting.. 
                    startnode = node
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Toggles node in sel_ar; yellow marks selected and white unselected. Nothing is ignored.
    ''' </summary>
    Private Sub select_node(ByVal node As TreeNode)
        If node Is Nothing Then Exit Sub
        If sel_ar.Contains(node) Then
            node.BackColor = Color.White
            sel_ar.Remove(node)
        Else
            node.BackColor = Color.Yellow
            sel_ar.Add(node)
        End If
    End Sub

    ''' <summary>
    ''' Whitens every selected node in one batched repaint, then empties sel_ar.
    ''' </summary>
    Public Sub reset_selection()
        Dim n As TreeNode
        TreeView1.BeginUpdate()
        For Each n In sel_ar
            n.BackColor = Color.White
        Next
        TreeView1.EndUpdate()
        sel_ar.Clear()
    End Sub

    'ricerca sub-classe delle procedure ricorsive
    Private Sub scan_node(ByVal node As TreeNode, ByVal action As String)
        Dim okay As Boolean
        ' case_insensitive takes ch_match; when it is True, the comparisons below are
        ' case-sensitive.
        Dim case_insensitive As Boolean = CBool(tool2.ch_match)
        Dim child As TreeNode
        Dim whole_word As Boolean = CBool(tool2.ch_whole)
        If quit = True Then Exit Sub 'gestione interruzione
        For Each child In node.Nodes
            If quit = True Then Exit Sub 'gestione interruzione

            'gestione caso standard
            If case_insensitive = True Then
                If whole_word = True Then ' se si cerca STRINGA TOTALE
                    okay = (child.Text = testo) ' (testo = String Buffer di ricerca/modifica) 
                Else
                    ' InStr returns a position, and any nonzero position converts to True.
                    okay = (InStr(child.Text, testo))
                End If
            Else
                If whole_word = True Then ' se si cerca STRINGA TOTALE
                    okay = (UCase(child.Text) = UCase(testo))
                Else
                    okay = (InStr(UCase(child.Text), UCase(testo)))
                End If
            End If

            If okay Then 'trovato
                ' found numbers every hit in walk order, and FIND accepts the first hit numbered
                ' above conta. For example, with conta 2 the third hit is selected and conta
                ' becomes 3.
                found = found + 1 'per gestire il controllo CONTA (istanza), si indica che l'hit è avvenuto

                Select Case action
                    Case "FIND"
                        'if CONTA equivale al contatore, allora quell'hit è già stato trovato, non lo considero valido
                        If found > conta Then
                            conta = found
                            child.Expand()
                            TreeView1.SelectedNode = child
                            quit = True
                        End If

                    ' Whole-word mode replaces the entire node text. Otherwise every occurrence is
                    ' replaced, case-sensitive or with CompareMethod.Text to match the test above.
                    Case "REPLACE_ALL"
                        'procedura di modifica automatica
                        If whole_word = True Then ' se si cerca STRINGA TOTALE
                            child.Text = tool2.replace_text
                        ElseIf case_insensitive = True Then
                            child.Text = Replace(child.Text, CStr(tool2.CB_text), tool2.replace_text)
                        Else
                            child.Text = Replace(child.Text, CStr(tool2.CB_text), tool2.replace_text, 1, -1, CompareMethod.Text)
                        End If
                End Select
            End If
            ' Children are scanned even after a hit, so REPLACE_ALL also reaches matches nested
            ' under a replaced node.
            scan_node(child, action)
        Next
    End Sub 'scan_node

    Private Sub node_text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles node_text.KeyDown
        Select Case e.KeyCode
            ' Enter commits the box text to the selected node and hands focus back to the tree.
            Case Keys.Enter
                node_text_update()
                TreeView1.Focus()
            Case Keys.Delete
                node_text.SelectedText = ""
        End Select
    End Sub

    ''' <summary>
    ''' Builds the selected node's path from the root: the node's own text plus those of non-bold
    ''' ancestors, each followed by "!#!". For example, C under plain B under bold A gives
    ''' "C!#!B!#!".
    ''' </summary>
    Private Sub Parent_Copy_Test_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim arr As Object
        Dim sep_s As String
        Dim sb As New System.Text.StringBuilder
        Dim t_node As TreeNode
        Dim idx%

        sep_s = "!#!"
        t_node = TreeView1.SelectedNode
        sb.Append((t_node.Text & sep_s))

        t_node = t_node.Parent
        While Not t_node Is Nothing
            'non inserisco i nodi di struttura
            If t_node.NodeFont.Bold = False Then
                sb.Append((t_node.Text & sep_s))
            End If
            t_node = t_node.Parent
        End While

        arr = Split(sb.ToString, sep_s)
        sb.Length = 0

        ' Split leaves an empty last element after the trailing separator, so the loop starts one
        ' below UBound and runs backwards to put the root first. For example, ["C","B",""] becomes
        ' "B/C/".
        For idx = UBound(arr) - 1 To 0 Step -1
            sb.Append(arr(idx) & "/")
        Next
    End Sub 'Parent_Copy

    ''' <summary>
    ''' Keeps a copy of the selected node, with its subtree, in sn and removes the node from the
    ''' tree. The change is wrapped in an undo/redo pair.
    ''' </summary>
    Private Sub do_cut()
        If TreeView1.Nodes.Count = 0 Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        'savestate
        create_undo()

        TreeView1.BeginUpdate()
        sn = CType(TreeView1.SelectedNode.Clone, TreeNode)
        TreeView1.SelectedNode.Remove()
        TreeView1.EndUpdate()

        'savestate
        create_redo()
    End Sub

#End Region

End Class
