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
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Knoten("Lunge frei")
    End Sub

    Private Sub Knoten(ByVal text As String)
        Aufruf(f, "do_new_node")
        f.node_text.Text = text
        Aufruf(f, "node_text_update")
    End Sub

    <Fact> Public Sub Speichern_und_wieder_laden_gibt_denselben_Baum()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "set_selected_node_status", "2")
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
        Assert.Equal(WSS.node_status(2), wurzel.Nodes(0).ForeColor.ToArgb)
        db_functions.search_code(g.TreeView1, "h1", g.ht)
        Assert.Same(wurzel.Nodes(0), g.TreeView1.SelectedNode)
    End Sub

    <Fact> Public Sub Rueckgaengig_und_Wiederholen()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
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
        Aufruf(f, "tool1_click", "REPLACE_ALL")
        Assert.Equal("Lunge ohne Befund", f.TreeView1.Nodes(0).Nodes(1).Text)
    End Sub

    <Fact> Public Sub Zweig_kopieren_einfuegen_und_ausschneiden()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "do_copy", True)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
        Aufruf(f, "do_paste")
        Assert.Equal("Herz unauffällig", f.TreeView1.Nodes(0).Nodes(1).Nodes(0).Text)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        Aufruf(f, "do_cut")
        Assert.Equal(1, f.TreeView1.Nodes(0).Nodes.Count)
    End Sub
End Class
