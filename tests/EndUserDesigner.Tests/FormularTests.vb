Imports AR = DataDynamics.ActiveReports

''' <summary>
''' xUnit makes a new instance for each Fact, so this setup runs before each test. Fachbereich 2 and
''' text module 5 are the values Neues_Formular picks and the asserts expect as fach_id and txb_id.
''' </summary>
Public Class FormularTests
    ''' <summary>
    ''' Holds the messages shown by the save in the last Neues_Formular call.
    ''' </summary>
    Private Meldungen As List(Of String)

    Public Sub New()
        Neue_Datenbank()
        WSS.BEN.ID = 1
        WSS.BEN.FB = True
        AddNew_Generic_Record("T_FACHBEREIT", New ArrayList From {2, "Kardiologie", "Herz"})
        AddNew_Generic_Record("T_TXB", New ArrayList From {5, "Befund Herz", "", 1, 1, 1, 1, "", Now})
    End Sub

    ' Saves through the menu handler menue; returns the messages.
    Private Function Speichern(ByVal d As Designer, Optional ByVal menue As String = "mnuSave_Click", Optional ByVal antwort As Action(Of Form) = Nothing) As List(Of String)
        ' The handler is called with Nothing as its sender; antwort is passed to Mit_Dialogen as
        ' its second argument.
        Return Mit_Dialogen(Sub() Aufruf(d, menue, Nothing, EventArgs.Empty), antwort)
    End Function

    Private Function Designer_fuer(ByVal f_id As Integer, ByVal titel As String) As Designer
        ' WSS.WSF is replaced before the Designer is created and shown. The tests pass f_id 0 for
        ' a new form and an existing id to reopen one.
        WSS.WSF = New F_info With {.f_id = f_id, .title = titel, .group_id = 1, .author_id = 1}
        Dim d As New Designer
        d.Show()
        Return d
    End Function

    Private Function Detail(ByVal d As Designer) As AR.ControlCollection
        Return d.Designer1.Report.Sections("Detail").Controls
    End Function

    ' F1, D2, D3: a new form with a text box (behaviour and text module), check box and label.
    Private Function Neues_Formular() As Integer
        Dim d As Designer = Designer_fuer(0, "Befund")
        Detail(d).Add(New AR.TextBox With {.Name = "TextBox1", .Text = "TextBox1", .Left = 0.5F, .Top = 0.25F})
        Detail(d).Add(New AR.CheckBox With {.Name = "CheckBox1", .Text = "Raucher", .Left = 0.5F, .Top = 0.75F})
        Detail(d).Add(New AR.Label With {.Name = "Label1", .Text = "Diagnose:", .Left = 2.0F, .Top = 0.25F, .Width = 2.0F})
        ' TextBox1 is selected and its definition dialog is opened on it. Behaviour index 2 and
        ' the Kardiologie row with text module 5 become the T_FIELDEF values TextBox1|2|5|2.
        d.Designer1.Selection.Select(Detail(d)("TextBox1"), False)
        Dim f As New frm_textbox_def With {.rpt = d.Designer1.Report, .MyTextbox = Detail(d)("TextBox1")}
        f.Show()
        f.txt_title.Text = "Befund"
        f.cmb_beh.SelectedIndex = 2
        ' Single throws unless exactly one row is titled Kardiologie, the Fachbereich added in the
        ' constructor.
        Dim zeile = f.F_DEF_2.GridEX1.GetRows().Single(Function(r) r.Cells("title").Value = "Kardiologie")
        zeile.Cells("check").Value = True
        zeile.Cells("TXB").Value = "5"
        f.cmd_ok.PerformClick()
        Meldungen = Speichern(d)
        d.Dispose()
        ' After the save, WSS.WSF.f_id is expected to hold the new form's id.
        Return WSS.WSF.f_id
    End Function

    <Fact> Public Sub Neues_Formular_speichern_und_mit_gleichem_Layout_wieder_oeffnen()
        Dim id As Integer = Neues_Formular()
        Assert.Equal("Formular Befund gespeichert", Meldungen.Single())
        Assert.Equal("Befund|1|1|1", Abfrage("select title || '|' || version || '|' || group_id || '|' || aktiv from T_FORMULAR where F_ID = ?", id))
        Assert.Equal("TextBox1|2|5|2", Abfrage("select field_name || '|' || fach_id || '|' || txb_id || '|' || beh from T_FIELDEF where rep_table = ?", "BERICHT_" & id))
        ' The new form's report table exists but holds no filled TextBox1 and no checked
        ' CheckBox1.
        Assert.Equal("0", one_shot_query("select count(*) from BERICHT_" & id & " where TextBox1 <> '' or CheckBox1 = 1"))
        Dim d As Designer = Designer_fuer(id, "Befund")
        Assert.Equal("Formular Befund", d.Text)
        Assert.Equal("2;", d.Designer1.Report.UserData)
        Dim t As AR.TextBox = Detail(d)("TextBox1")
        ' The values are concatenated using the current culture, so "0,5|0,25" (and "2,54 cm"
        ' below) only match where the decimal separator is a comma. The title typed in the dialog
        ' appears as both Text and Tag.
        Assert.Equal("Befund|Befund|0,5|0,25", t.Text & "|" & t.Tag & "|" & t.Left & "|" & t.Top)
        Assert.Equal("Raucher", CType(Detail(d)("CheckBox1"), AR.CheckBox).Text)
        Assert.Equal(2.0F, Detail(d)("Label1").Width)
        Dim f As New frm_textbox_def With {.rpt = d.Designer1.Report, .MyTextbox = t}
        f.Show()
        Assert.Equal(2, f.cmb_beh.SelectedIndex)
        Assert.Equal("5", f.F_DEF_2.GridEX1.GetRows().Single(Function(r) r.Cells("check").Value = True).Cells("TXB").Value)
        Dim dgv As DataGridView = f.F_DEF_2.GridEX1.Controls.OfType(Of DataGridView)().Single()
        ' Drawing the grid into a throwaway bitmap makes it paint without being on screen.
        ' Afterwards, each row's RowStyle must be the selected style exactly when its check cell
        ' is True.
        dgv.DrawToBitmap(New Drawing.Bitmap(dgv.Width, dgv.Height), dgv.ClientRectangle)
        For Each zeile In f.F_DEF_2.GridEX1.GetRows()
            Assert.Same(f.F_DEF_2.GridEX1.FormatStyles(If(zeile.Cells("check").Value, "selected", "unselected")), zeile.RowStyle)
        Next
        d.Dispose()
    End Sub

    <Fact> Public Sub Groesse_im_Eigenschaftsfenster_in_cm()
        Dim d As Designer = Designer_fuer(0, "Befund")
        Dim l As New AR.Label With {.Name = "Label1", .Text = "Diagnose:"}
        Detail(d).Add(l)
        d.Designer1.Selection.Select(l, False)
        ' The label's default width of 1 inch is shown through my_Label as 2,54 cm.
        Assert.Equal("2,54 cm", CType(d.PropertyGrid1.SelectedObject, my_Label).Width)
        Dim wurzel As GridItem = d.PropertyGrid1.SelectedGridItem
        ' Climbs from the selected entry to the root of the property grid.
        Do While wurzel.Parent IsNot Nothing
            wurzel = wurzel.Parent
        Loop
        ' Flattens one level: categories contribute their children and other items contribute
        ' themselves. Single then needs exactly one item labelled Width.
        Dim breite = wurzel.GridItems.Cast(Of GridItem)().SelectMany(Function(g) If(g.GridItems.Count > 0, g.GridItems.Cast(Of GridItem)(), {g})).Single(Function(g) g.Label = "Width")
        ' SetValue(Object, ByRef String) is looked up on the item's runtime type and given "1.5
        ' cm". The stored Width is in inches, 1.5 / 2.54 ≈ 0.5906, compared to 4 decimals.
        breite.GetType().GetMethod("SetValue", New Type() {GetType(Object), GetType(String).MakeByRefType()}).Invoke(breite, New Object() {"1.5 cm", Nothing})
        Assert.Equal(1.5 / 2.54, l.Width, 4)
        d.Dispose()
    End Sub

    <Fact> Public Sub Neues_Feld_gibt_neue_Version_nur_wenn_Berichte_das_Formular_nutzen()
        Dim id As Integer = Neues_Formular()
        Dim d As Designer = Designer_fuer(id, "Befund")
        Detail(d).Add(New AR.TextBox With {.Name = "TextBox2", .Text = "TextBox2"})
        ' While no report uses the form, adding TextBox2 keeps the same f_id and only adds a
        ' column: count(TextBox2) succeeds and returns 0.
        Speichern(d)
        d.Dispose()
        Assert.Equal(id, WSS.WSF.f_id)
        Assert.Equal("0", one_shot_query("select count(TextBox2) from BERICHT_" & id))
        ' This T_CROSS row, with id in column 8, makes a report use the form. The next save must
        ' then create version 2 as the active form, copy TextBox1's definition and set the old
        ' form inactive.
        AddNew_Generic_Record("T_CROSS", New ArrayList From {1, "Bericht", Now, 1, 1, 1, 1, 1, id, "", 1, 1, ""})
        d = Designer_fuer(id, "Befund")
        WSS.WSF.version = 1
        Detail(d).Add(New AR.TextBox With {.Name = "TextBox3", .Text = "TextBox3"})
        Assert.Equal("Formular Befund gespeichert als Version 2", Speichern(d).Last())
        d.Dispose()
        Assert.Equal("0", Abfrage("select aktiv from T_FORMULAR where F_ID = ?", id))
        Assert.Equal("2|1|1", Abfrage("select version || '|' || aktiv || '|' || (select count(*) from T_FIELDEF where rep_table = ?) from T_FORMULAR where F_ID = ?", "BERICHT_" & WSS.WSF.f_id, WSS.WSF.f_id))
        Assert.Equal("0", one_shot_query("select count(TextBox3) from BERICHT_" & WSS.WSF.f_id))
    End Sub

    <Fact> Public Sub Neues_Formular_dreimal_speichern()
        Dim d As Designer = Designer_fuer(0, "Brief")
        Detail(d).Add(New AR.TextBox With {.Name = "TextBox1", .Text = "TextBox1"})
        ' The first save creates the form; later saves from the same designer must update it under
        ' the same id.
        Speichern(d)
        Dim id As Integer = WSS.WSF.f_id
        Detail(d).Add(New AR.TextBox With {.Name = "TextBox2", .Text = "TextBox2"})
        Assert.Equal("Formular Brief gespeichert", Speichern(d).Single())
        ' With data in the report table, the third save shows no message and keeps the row.
        ' KUNDENVERSION becomes 2, and F_DATA contains TextBox2.
        Abfrage("insert into BERICHT_" & id & " (BID, TextBox2) values (1, ?)", "Befund")
        Assert.Empty(Speichern(d))
        d.Dispose()
        Assert.Equal("Befund|2", Abfrage("select TextBox2 || '|' || (select KUNDENVERSION from T_FORMULAR where F_ID = ?) from BERICHT_" & id, id))
        Assert.Contains("TextBox2", Abfrage("select F_DATA from T_FORMULAR where F_ID = ?", id))
    End Sub

    <Fact> Public Sub Werkzeugleiste_laesst_den_Fokus_auf_der_Entwurfsflaeche()
        Dim d As Designer = Designer_fuer(0, "Brief")
        ' Focus starts on the toolbar, and clicking undo there must leave the design surface
        ' active.
        d.tlbLayout.Focus()
        Aufruf(d, "tlbLayout_ButtonClick", d.tlbLayout, New ToolBarButtonClickEventArgs(d.tbbundo))
        Assert.Same(d.Designer1, d.ActiveControl)
        d.Dispose()
    End Sub

    <Fact> Public Sub Werkzeugkasten_kommt_nach_dem_Oeffnen_zur_Ruhe()
        Dim d As Designer = Designer_fuer(0, "Brief")
        Dim n As Integer
        ' Counts toolbox resizes while messages are pumped. At the 100th event, Panel1's layout is
        ' suspended, which can end a resize cycle so that DoEvents returns and the range check
        ' reports the count.
        AddHandler d.tlbARToolbox.SizeChanged, Sub()
                                                   n += 1
                                                   If n = 100 Then d.Panel1.SuspendLayout()
                                               End Sub
        Application.DoEvents()
        d.Dispose()
        Assert.InRange(n, 0, 10)
    End Sub

    <Fact> Public Sub Speichern_und_Schliessen_nach_Speichern_legt_keine_Kopie_an()
        Dim d As Designer = Designer_fuer(0, "Brief")
        Detail(d).Add(New AR.Label With {.Name = "Label1", .Text = "Hallo"})
        Speichern(d)
        ' Save-and-exit after a plain save must update the same row rather than insert a second
        ' Brief, and must leave the report clean.
        Speichern(d, "mnu_save_and_exit_Click")
        Assert.Equal("1", one_shot_query("select count(*) from T_FORMULAR where title = 'Brief'"))
        Assert.False(d.Designer1.Report.IsDirty)
    End Sub

    <Fact> Public Sub Speichern_unter_neuem_Titel()
        Dim id As Integer = Neues_Formular()
        Dim d As Designer = Designer_fuer(id, "Befund")
        ' The Action from Antwort handles the form shown during save-as. The copy gets a new f_id,
        ' is active and carries TextBox1's field definition.
        Speichern(d, "mnuSaveAs_Click", Antwort("Befund Kopie"))
        d.Dispose()
        Assert.NotEqual(id, WSS.WSF.f_id)
        Assert.Equal("Befund Kopie|1", Abfrage("select title || '|' || aktiv from T_FORMULAR where F_ID = ?", WSS.WSF.f_id))
        Assert.Equal("TextBox1|2|5|2", Abfrage("select field_name || '|' || fach_id || '|' || txb_id || '|' || beh from T_FIELDEF where rep_table = ?", "BERICHT_" & WSS.WSF.f_id))
    End Sub

    <Fact> Public Sub Loeschen_nur_wenn_kein_Bericht_das_Formular_nutzt()
        Dim id As Integer = Neues_Formular()
        ' A report on the form blocks deletion: do_delete_formular returns 0 and aktiv stays 1.
        ' Setting that report's status to -1 lifts the block, and the form then gets aktiv -1.
        AddNew_Generic_Record("T_CROSS", New ArrayList From {1, "Bericht", Now, 0, 1, 1, 1, 1, id, "", 1, 1, ""})
        Dim m As New FrmMain
        Assert.Contains("wird noch in Berichten verwendet", Mit_Dialogen(Sub() Assert.Equal(0, m.do_delete_formular("Befund", id))).Last())
        Assert.Equal("1", Abfrage("select aktiv from T_FORMULAR where F_ID = ?", id))
        sql_cmd("update T_CROSS set status = -1 where ID = 1", False)
        Assert.Equal(1, m.do_delete_formular("Befund", id))
        Assert.Equal("-1", Abfrage("select aktiv from T_FORMULAR where F_ID = ?", id))
    End Sub

    <Fact> Public Sub Favorit_entfernen_ueber_die_Liste()
        Dim m As New FrmMain
        Aufruf(m, "init_benutzer")
        m.TreeView1.SelectedNode = m.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Formulare")
        Aufruf(m, "handle_treeview")
        ' Action 7 runs before the form exists, yet the new form is expected to be a favourite;
        ' after the list is refreshed, action 8 must clear it.
        Aufruf(m, "do_buttonbar_action", 7)
        Dim id As Integer = Neues_Formular()
        Assert.Equal("1", Abfrage("select count(*) from T_FORMULAR where favoriten = true and F_ID = ?", id))
        Aufruf(m, "handle_treeview")
        Aufruf(m, "do_buttonbar_action", 8)
        Assert.Equal("0", Abfrage("select count(*) from T_FORMULAR where favoriten = true and F_ID = ?", id))
    End Sub

    <Fact> Public Sub Gruppe_anlegen_umbenennen_und_Formular_verschieben()
        Dim id As Integer = Neues_Formular()
        Dim g As New frm_groups
        g.Show()
        ' The new group gets ID 2 and is renamed through brn_edit. The steps below move the form
        ' into it, keep CB1's selection across init_combo and rename it back.
        Mit_Dialogen(AddressOf g.btn_new.PerformClick, Antwort("Kardio"))
        Mit_Dialogen(AddressOf g.brn_edit.PerformClick, Antwort("Kardiologie"))
        Assert.Equal("Kardiologie", one_shot_query("select desc_group from T_DESCGROUP where ID = 2"))
        Dim o As New frm_organisieren
        o.Show()
        o.CB2.SelectedItem = "Kardiologie"
        o.LB1.SelectedIndex = o.LB1.Items.Cast(Of String)().ToList().FindIndex(Function(s) s.EndsWith("##" & id))
        o.btn_move_to.PerformClick()
        Assert.Equal("2", Abfrage("select group_id from T_FORMULAR where F_ID = ?", id))
        o.CB1.SelectedItem = "Kardiologie"
        Aufruf(o, "init_combo")
        Assert.Equal("Kardiologie", o.CB1.SelectedItem)
        Mit_Dialogen(AddressOf o.rename_group, Antwort("Kardio"))
        Assert.Equal("Kardio", one_shot_query("select desc_group from T_DESCGROUP where ID = 2"))
        ' Deleting the last group, which now holds the form, must be refused with this message.
        g.datagrid.MoveLast()
        Assert.Contains("Sie enthält ein oder mehrere Berichte", Mit_Dialogen(AddressOf g.btn_delete.PerformClick).Last())
    End Sub

    <Fact> Public Sub Gruppe_Allgemein_mit_Formular_wird_nicht_geloescht()
        Neues_Formular()
        AddNew_Generic_Record("T_DESCGROUP", New ArrayList From {2, "Kardiologie"})
        Dim g As New frm_groups
        g.Show()
        ' The delete must be refused with this message, and group 1, where Designer_fuer put the
        ' form, must remain.
        Assert.Contains("Sie enthält ein oder mehrere Berichte", Mit_Dialogen(AddressOf g.btn_delete.PerformClick).Last())
        Assert.Equal("1", one_shot_query("select count(*) from T_DESCGROUP where ID = 1"))
    End Sub
End Class
