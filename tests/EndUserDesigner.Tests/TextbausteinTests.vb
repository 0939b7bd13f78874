''' <summary>
''' Each test starts from a fresh database and a shown text-block editor. The editor holds a small
''' tree: root 'Befund' with the children 'Herz unauffällig' and 'Lunge frei', built through the
''' editor's own new-node and text-update methods. The shared WSS.TXB record holds the block's name,
''' status and author, and after do_save its ID, which the save, load, import and delete tests read
''' back. Dialogs raised while loading or inserting are handed by Mit_Dialogen to
''' Auswahl_bestaetigen, which confirms a selection list and closes anything else.
''' </summary>
Public Class TextbausteinTests
    Private f As testxml

    Public Sub New()
        Neue_Datenbank()
        WSS.TXB = New TXB_info
        WSS.TXB.name = "Befund" : WSS.TXB.Status_ID = 1 : WSS.TXB.Author_ID = 1
        f = New testxml
        f.Show()
        Knoten("Befund")
        Knoten("Herz unauffällig")
        ' The root is selected again before the third node is added, and the tests expect 'Lunge
        ' frei' as the root's second child.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Knoten("Lunge frei")
    End Sub

    ''' <summary>
    ''' Adds a node with do_new_node and gives it its text through node_text_update.
    ''' </summary>
    Private Sub Knoten(ByVal text As String)
        Aufruf(f, "do_new_node")
        f.node_text.Text = text
        Aufruf(f, "node_text_update")
    End Sub

    Private Sub Auswahl_bestaetigen(ByVal d As Form)
        If TypeOf d Is frm_select Then Aufruf(d, "cmd_ok_Click", Nothing, EventArgs.Empty) Else d.Close()
    End Sub

    <Fact> Public Sub Speichern_und_wieder_laden_gibt_denselben_Baum()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "set_selected_node_status", "2")
        ' Modified is set by hand because setting Text from code leaves it False. The GotFocus
        ' handler is then called, and afterwards the code can be found through search_code.
        f.txt_code.Text = "H1" : f.txt_code.Modified = True
        Aufruf(f, "TreeView1_GotFocus", Nothing, EventArgs.Empty)
        Aufruf(f, "do_save")
        Assert.True(WSS.TXB.ID > 0)
        Dim g As New testxml
        g.do_load_textbaustein(g.TreeView1, g.ht)
        Dim wurzel As TreeNode = g.TreeView1.Nodes(0)
        Assert.Equal("Befund", wurzel.Text)
        Assert.Equal(2, wurzel.Nodes.Count)
        Assert.Equal("Herz unauffällig", wurzel.Nodes(0).Text)
        ' Status 2 must show as the colour from WSS.node_status(2). Searching for 'h1' must select
        ' the node whose code was entered as 'H1'.
        Assert.Equal(WSS.node_status(2), wurzel.Nodes(0).ForeColor.ToArgb)
        db_functions.search_code(g.TreeView1, "h1", g.ht)
        Assert.Same(wurzel.Nodes(0), g.TreeView1.SelectedNode)
        Dim erster As Integer = WSS.TXB.ID
        ' With the ID reset, the next save stores a second block. Loading through the selection
        ' dialog, confirmed with its current choice, must give back the first block's ID.
        WSS.TXB.ID = 0
        Aufruf(f, "do_save")
        Mit_Dialogen(Sub() Aufruf(f, "TXBLoad_click", Nothing, EventArgs.Empty), AddressOf Auswahl_bestaetigen)
        Assert.Equal(erster, WSS.TXB.ID)
        ' A mapping row is inserted with ID 0. After the next save, that table's first ID must
        ' read as the saved block's ID.
        sql_cmd("insert into T_ZUORDNUNG values (0, ',1,', '')")
        Aufruf(f, "do_save")
        Assert.Equal(erster.ToString, one_shot_query("select ID from T_ZUORDNUNG"))
    End Sub

    <Fact> Public Sub Rueckgaengig_und_Wiederholen()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
        ' Applying bold, undoing it and redoing it must each take effect in a single step.
        Aufruf(f, "set_selected_node_status", "bold")
        Assert.True(f.TreeView1.Nodes(0).Nodes(1).NodeFont.Bold)
        Aufruf(f, "mnu_undo_Click", Nothing, EventArgs.Empty)
        Assert.False(f.TreeView1.Nodes(0).Nodes(1).NodeFont.Bold)
        Aufruf(f, "mnu_redo_Click", Nothing, EventArgs.Empty)
        Assert.True(f.TreeView1.Nodes(0).Nodes(1).NodeFont.Bold)
    End Sub

    <Fact> Public Sub Suchen_und_alles_ersetzen()
        f.tool2.CB_text = "frei"
        f.tool2.CBreplace.Text = "ohne Befund"
        ' Only 'Lunge frei' contains the search text, so that node alone must change.
        Aufruf(f, "tool1_click", "REPLACE_ALL")
        Assert.Equal("Lunge ohne Befund", f.TreeView1.Nodes(0).Nodes(1).Text)
    End Sub

    <Fact> Public Sub Zweig_kopieren_einfuegen_und_ausschneiden()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        ' Pasting onto 'Lunge frei' must nest the copy under it. Cutting the original then leaves
        ' the root with a single child.
        Aufruf(f, "do_copy", True)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
        Aufruf(f, "do_paste")
        Assert.Equal("Herz unauffällig", f.TreeView1.Nodes(0).Nodes(1).Nodes(0).Text)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "do_cut")
        Assert.Equal(1, f.TreeView1.Nodes(0).Nodes.Count)
    End Sub

    <Fact> Public Sub Neuer_Baustein_ueber_txb_choice_behaelt_seine_Zuordnung()
        ' A fresh TXB marked as new is filled through txb_choice. Ticking the first form and first
        ' department must be saved as ',1,' in both mapping columns, and a new txb_choice must
        ' show them again.
        WSS.TXB = New TXB_info : WSS.TXB.neue = True
        Dim c As New txb_choice
        c.Show()
        c.txt_name.Text = "Thorax"
        c.form_group.SetItemChecked(0, True)
        c.fach_group.SetItemChecked(0, True)
        c.btn_ok.PerformClick()
        Assert.True(WSS.TXB.created)
        Aufruf(f, "do_save")
        Assert.Equal(",1,|,1,", Abfrage("select ZUO_FORM || '|' || ZUO_FACH from T_ZUORDNUNG where ID = ?", WSS.TXB.ID))
        Dim d As New txb_choice
        d.Show()
        Assert.Equal("Thorax", d.txt_name.Text)
        Assert.True(d.form_group.GetItemChecked(0) And d.fach_group.GetItemChecked(0))
    End Sub

    <Fact> Public Sub Loeschen_setzt_Status_minus_1_und_nimmt_den_Baustein_aus_der_Liste()
        Aufruf(f, "do_save")
        Dim m As New FrmMain
        BEN.ID = 1 : Aufruf(m, "init_benutzer")
        m.TreeView1.SelectedNode = m.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Textbausteine")
        Aufruf(m, "handle_treeview")
        Assert.Equal(1, m.datagrid.RecordCount)
        ' The confirmation is answered Yes by setting DialogResult, which also ends the modal
        ' dialog. Deleting sets the status to -1, and the grid then lists no block.
        Mit_Dialogen(AddressOf m.textbaustein_delete, Sub(d) d.DialogResult = DialogResult.Yes)
        Assert.Equal("-1", Abfrage("select status_id from T_TXB where ID = ?", WSS.TXB.ID))
        Assert.Equal(0, m.datagrid.RecordCount)
    End Sub

    <Fact> Public Sub Importieren_haengt_einen_gespeicherten_Baustein_als_Zweig_an()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "set_selected_node_status", "1")
        ' Clears the description before saving. The insert menu's selection dialog is then
        ' confirmed, which must append the saved block as a third branch under the root.
        WSS.TXB.description = ""
        Aufruf(f, "do_save")
        Dim id As Integer = WSS.TXB.ID
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Mit_Dialogen(AddressOf f.mnu_insert_file.PerformClick, AddressOf Auswahl_bestaetigen)
        Dim zweig As TreeNode = f.TreeView1.Nodes(0).Nodes(2)
        Assert.Equal("Befund", zweig.Text)
        Assert.Equal("Herz unauffällig", zweig.Nodes(0).Text)
        ' The imported child must be a key in ht, and WSS.TXB must still point at the saved block.
        Assert.True(f.ht.Contains(zweig.Nodes(0)))
        Assert.Equal(id, WSS.TXB.ID)
        ' After the import, closing the editor must ask whether to save the changes.
        Assert.Contains("Wollen Sie die vorgenommenen Anderungen speichern ?", Mit_Dialogen(AddressOf f.Close))
    End Sub

    <Fact> Public Sub Ersetzen_bleibt_nach_dem_Speichern()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
        f.tool2.CB_text = "frei"
        f.tool2.CBreplace.Text = "ohne Befund"
        Aufruf(f, "tool1_click", "REPLACE")
        Aufruf(f, "do_save")
        Assert.Equal("Lunge ohne Befund", f.TreeView1.Nodes(0).Nodes(1).Text)
    End Sub

    <Fact> Public Sub Rechtschreibpruefung_aus_dem_Kontextmenue_laesst_Textfeld_und_Auswahl_beisammen()
        Dim r = f.TreeView1.Nodes(0).Nodes(0).Bounds
        ' The spell check is queued with BeginInvoke so it runs while Mit_Dialogen's timer is
        ' active. A right-click on 'Herz unauffällig' during the check must leave the selection
        ' and the text box both on 'Lunge frei'.
        f.BeginInvoke(New Action(Sub() Aufruf(f, "cmn_spell_check_whole_tree_Click", Nothing, EventArgs.Empty)))
        Mit_Dialogen(Sub()
                         Aufruf(f, "TreeView1_MouseDown", f.TreeView1, New MouseEventArgs(MouseButtons.Right, 1, r.X + 2, r.Y + 2, 0))
                         Application.DoEvents()
                     End Sub)
        Assert.Equal("Lunge frei", f.TreeView1.SelectedNode.Text)
        Assert.Equal("Lunge frei", f.node_text.Text)
    End Sub

    <Fact> Public Sub Wiederholen_nach_Rueckgaengig_behaelt_die_Umbenennung()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "set_selected_node_status", "bold")
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
        f.node_text.Text = "Lunge o. B."
        Aufruf(f, "node_text_update")
        ' After bolding one node and renaming another, undo followed by redo must bring back the
        ' rename.
        Aufruf(f, "mnu_undo_Click", Nothing, EventArgs.Empty)
        Aufruf(f, "mnu_redo_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Lunge o. B.", f.TreeView1.Nodes(0).Nodes(1).Text)
    End Sub
End Class
