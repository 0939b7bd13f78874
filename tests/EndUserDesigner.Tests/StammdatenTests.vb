Imports System.Reflection

Public Class StammdatenTests
    ''' <summary>
    ''' Every test gets its own fresh database through Neue_Datenbank, which also repoints the
    ''' program's shared paths and connection at it.
    ''' </summary>
    Public Sub New()
        Neue_Datenbank()
    End Sub

    ''' <summary>
    ''' Creates an author through the user dialog and returns the new ID. Checking the typist radio
    ''' must leave report release unchecked, and after switching to author the standard checkbox
    ''' must be disabled. The ID is then read back by short name.
    ''' </summary>
    Private Function Neuer_Autor() As Integer
        Dim b As New Frm_Benutzer With {.neue = True}
        b.Show()
        b.radio_schreibkraft.Checked = True
        Assert.False(b.check_berichte_freigeben.Checked)
        b.radio_autor.Checked = True
        b.txt_kurzname.Text = "mueller" : b.txt_name.Text = "Dr. Mueller"
        b.txt_kennwort.Text = "geheim" : b.txt_kennwort_2.Text = "geheim"
        Assert.False(b.check_standard.Enabled)
        b.btn_ok.PerformClick()
        Return CInt(one_shot_query("select ID from T_BENUTZER where kurzname = 'mueller'"))
    End Function

    ''' <summary>
    ''' Sets the shared BEN.ID before calling the private init_benutzer by reflection, so the
    ''' returned main form is built with that user's rights and settings.
    ''' </summary>
    Private Function Angemeldet(ByVal id As Integer) As FrmMain
        Dim m As New FrmMain
        BEN.ID = id
        Aufruf(m, "init_benutzer")
        Return m
    End Function

    <Fact> Public Sub Empfaenger_anlegen_und_bearbeiten_mit_Typ()
        ' Adds a type with ID 3 before the form loads. The saved TYP_ID must still join back to
        ' 'Sonstige' and not to the added type.
        sql_cmd("insert into T_DESCTYP values (3, 'Apotheke')")
        Dim f As New frm_doctors With {.neu = True}
        f.stammdaten_Load(Nothing, Nothing)
        f.txt_name.Text = "Schmidt" : f.txt_telefon.Text = "030 1"
        f.cmb_typ.SelectedItem = "Sonstige"
        f.cmd_ok_Click(Nothing, Nothing)
        Dim id As Integer = CInt(one_shot_query("select ID from T_DOCTORS where name = 'Schmidt' and aktiv = 1"))
        Assert.Equal("Sonstige", Abfrage("select T_DESCTYP.DESCRIPTION from T_DOCTORS LEFT JOIN T_DESCTYP ON T_DOCTORS.TYP_ID = T_DESCTYP.ID where T_DOCTORS.ID = ?", id))
        ' Reopening with neu = False and the saved id must load the stored type into the combo
        ' box. Saving after changing only the place must keep the phone number, as 'Berlin|030 1'
        ' shows.
        Dim g As New frm_doctors With {.id = id, .neu = False}
        g.stammdaten_Load(Nothing, Nothing)
        Assert.Equal("Sonstige", g.cmb_typ.SelectedItem)
        g.txt_ort.Text = "Berlin"
        g.cmd_ok_Click(Nothing, Nothing)
        Assert.Equal("Berlin|030 1", Abfrage("select ort || '|' || tel from T_DOCTORS where ID = ?", id))
    End Sub

    <Fact> Public Sub Empfaenger_ohne_Name_oder_Telefon_wird_nicht_gespeichert()
        Dim f As New frm_doctors With {.neu = True}
        f.stammdaten_Load(Nothing, Nothing)
        f.txt_telefon.Text = "030 1"
        ' Mit_Dialogen returns the text of each message box shown during the click. Exactly one
        ' warning is expected per missing field, and a phone that is only a space counts as empty.
        Assert.Equal(New String() {"Feld Name ist leer"}, Mit_Dialogen(Sub() f.cmd_ok_Click(Nothing, Nothing)))
        f.txt_name.Text = "Schmidt" : f.txt_telefon.Text = " "
        Assert.Equal(New String() {"Feld Telefon ist leer"}, Mit_Dialogen(Sub() f.cmd_ok_Click(Nothing, Nothing)))
        ' The trigger aborts every insert into T_DOCTORS, so saving fails. The form must then stay
        ' visible and the count must remain 1, so neither the rejected clicks nor the aborted
        ' insert added a row.
        Sqlite(WSS.AccessDB, "CREATE TRIGGER voll BEFORE INSERT ON T_DOCTORS BEGIN SELECT RAISE(ABORT, 'voll'); END;")
        f.txt_telefon.Text = "030 1"
        f.Show()
        Mit_Dialogen(Sub() f.cmd_ok_Click(Nothing, Nothing))
        Assert.True(f.Visible)
        Assert.Equal("1", one_shot_query("select count(*) from T_DOCTORS"))
    End Sub

    <Fact> Public Sub Geloeschter_Patient_kommt_bei_Neueingabe_zurueck()
        ' Runs the scenario twice: once with a birth date and once with Nothing, which is Date's
        ' default value, so the empty-date path is covered too.
        For Each geburt As Date In New Date() {New Date(1985, 3, 12), Nothing}
            Dim ids As New List(Of String)
            ' Each pass enters the same patient and then marks it inactive. The second entry must
            ' reactivate the first row rather than create another, so both collected IDs match.
            For i As Integer = 1 To 2
                Dim p As New frm_patients With {.neu = True}
                p.stammdaten_Load(Nothing, Nothing)
                p.txt_name.Text = "Berg" : p.txt_vorname.Text = "Lisa" : p.txt_telefon.Text = "0511"
                p.calendar.Value = geburt
                Assert.Empty(Mit_Dialogen(Sub() p.cmd_ok_Click(Nothing, Nothing)))
                ids.Add(one_shot_query("select ID from T_PATIENTS where name = 'Berg' and aktiv = 1"))
                Abfrage("update T_PATIENTS set aktiv = 0 where id = ?", ids(i - 1))
            Next
            Assert.Equal(ids(0), ids(1))
            ' The date filter depends on the case: IS NULL for the empty birth date and a cdate
            ' comparison otherwise, so each pass counts only its own row.
            Assert.Equal("1", one_shot_query("select count(*) from T_PATIENTS where name = 'Berg' and " & If(geburt = Nothing, "datum IS NULL", "datum = cdate('12.03.1985')")))
        Next
    End Sub

    <Fact> Public Sub Fachbereich_anlegen_und_bearbeiten()
        ' The new department is saved without calling stammdaten_Load first. The edit goes through
        ' a load with the stored id, so the update hits the same row.
        Dim f As New frm_fachbereich With {.neu = True}
        f.txt_title.Text = "Kardiologie" : f.txt_desc.Text = "Herz"
        f.cmd_ok_Click(Nothing, Nothing)
        Dim id As Integer = CInt(one_shot_query("select ID from T_FACHBEREIT where title = 'Kardiologie'"))
        Dim g As New frm_fachbereich With {.id = id, .neu = False}
        g.stammdaten_Load(Nothing, Nothing)
        g.txt_desc.Text = "Herz und Kreislauf"
        g.cmd_ok_Click(Nothing, Nothing)
        Assert.Equal("Herz und Kreislauf", Abfrage("select description from T_FACHBEREIT where ID = ?", id))
    End Sub

    <Fact> Public Sub Autor_anlegen_mit_Voreinstellung_und_Standard_Schnellzugriff()
        Dim id As Integer = Neuer_Autor()
        ' The concatenated row fixes the author defaults field by field, in the select's order:
        ' kennwort, art, bs, bf, fb, tb, bv, ba, stan_ben.
        Assert.Equal("geheim|1|1|1|0|0|0|2|0", Abfrage("select kennwort || '|' || art || '|' || bs || '|' || bf || '|' || fb || '|' || tb || '|' || bv || '|' || ba || '|' || stan_ben from T_BENUTZER where ID = ?", id))
        ' The new author gets exactly seven rows in T_SETTINGS.
        Assert.Equal("7", Abfrage("select count(*) from T_SETTINGS where userid = ?", id))
    End Sub

    <Fact> Public Sub Anmelden_nur_mit_richtigem_Kennwort_und_Menues_nach_Rechten()
        Dim id As Integer = Neuer_Autor()
        Dim l As New Login
        l.Show()
        ' BEN.ID is reset to 0 so the test can show that a failed login leaves it unchanged.
        BEN.ID = 0
        l.txt_kurzname.Text = "mueller" : l.txt_kennwort.Text = "falsch"
        ' A wrong password must show exactly one message box with this text, since Single throws
        ' if there are none or several.
        Assert.Equal("Kurzname oder Kennwort falsch", Mit_Dialogen(AddressOf l.btn_login.PerformClick).Single())
        Assert.Equal(0, BEN.ID)
        l.txt_kennwort.Text = "geheim"
        l.btn_login.PerformClick()
        Assert.Equal(id, BEN.ID)
        Dim m As FrmMain = Angemeldet(id)
        ' An author gets neither user management nor report settings, while user 1 gets both. The
        ' status bar shows the short name with the full name in parentheses.
        Assert.False(m.mnu_benutzer_verwaltung.Enabled Or m.mnu_berichte_einstellungen.Enabled)
        Assert.Equal("Benutzer: mueller (Dr. Mueller)", m.StatusBar1.Text)
        m = Angemeldet(1)
        Assert.True(m.mnu_benutzer_verwaltung.Enabled And m.mnu_berichte_einstellungen.Enabled)
    End Sub

    <Fact> Public Sub Benutzerverwaltung_legt_an_und_bearbeitet_im_Benutzerdialog()
        ' The list opens on T_BENUTZER without its select button. Both new and update open
        ' Frm_Benutzer as a modal dialog, which the callback fills and confirms.
        Dim s As New frm_select With {.table = "T_BENUTZER", .show_select_button = False}
        s.Show()
        Mit_Dialogen(AddressOf s.cmd_new.PerformClick, Sub(d)
                                                         Dim b As Frm_Benutzer = d
                                                         b.radio_autor.Checked = True
                                                         b.txt_kurzname.Text = "meier" : b.txt_name.Text = "Dr. Meier"
                                                         b.btn_ok.PerformClick()
                                                     End Sub)
        Dim id As Integer = CInt(one_shot_query("select ID from T_BENUTZER where kurzname = 'meier'"))
        ' Moves the grid to the row whose first cell holds the new ID, so that the update button
        ' edits this user.
        s.datagrid.MoveTo(s.datagrid.GetRows().Single(Function(r) r.Cells(0).Value = id).Position)
        Mit_Dialogen(AddressOf s.cmd_update.PerformClick, Sub(d)
                                                            Dim b As Frm_Benutzer = d
                                                            b.txt_name.Text = "Dr. Meier-Lang"
                                                            b.btn_ok.PerformClick()
                                                        End Sub)
        Assert.Equal("Dr. Meier-Lang", Abfrage("select name from T_BENUTZER where ID = ?", id))
    End Sub

    <Fact> Public Sub Gezogene_Spaltenbreite_bleibt_beim_naechsten_Besuch()
        ' Creates the config folder below this test's AppPath before any view is shown.
        Directory.CreateDirectory(Path.Combine(WSS.AppPath, "config"))
        Abfrage("insert into T_PATIENTS (ID, NAME, AKTIV) values (?, ?, ?)", 2, "Berg", 1)
        Dim m As FrmMain = Angemeldet(1)
        ' zeige selects a top-level tree node by its text, then lets handle_treeview rebuild the
        ' grid for it.
        Dim zeige = Sub(t As String)
                        m.TreeView1.SelectedNode = m.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = t)
                        Aufruf(m, "handle_treeview")
                    End Sub
        zeige("Patienten")
        Dim dgv As DataGridView = m.datagrid.Controls.OfType(Of DataGridView)().Single()
        ' The drag starts 3 pixels left of the Anrede column's right edge and ends 77 pixels right
        ' of it, so the column should grow by 3 + 77 = 80 pixels.
        Dim spalte = dgv.GetColumnDisplayRectangle(dgv.Columns("Anrede").Index, False)
        Aufruf(dgv, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, spalte.Right - 3, 5, 0))
        Aufruf(dgv, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, spalte.Right + 77, 5, 0))
        Aufruf(dgv, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, spalte.Right + 77, 5, 0))
        ' Switching to recipients and back makes the patient view be built again, so the grown
        ' width must come from what was kept.
        zeige("Empfänger")
        zeige("Patienten")
        Assert.Equal(spalte.Width + 80, m.datagrid.RootTable.Columns("Anrede").Width)
    End Sub

    <Fact> Public Sub Symbolleiste_Loeschen_erreicht_ihre_Aktion()
        Dim m As FrmMain = Angemeldet(1)
        m.TreeView1.SelectedNode = m.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Mitarbeiter")
        Aufruf(m, "handle_treeview")
        ' The delete button is found by its image index 2. All messages shown are joined with '|',
        ' so the result must be exactly this one refusal.
        Dim loeschen = m.tb1.Buttons.Cast(Of DotNetWidgets.DotNetToolbarButtonItem)().Single(Function(b) b.ImageIndex = 2)
        Assert.Equal("Der Benutzer ""Administrator"" darf nicht gelöscht werden.", String.Join("|", Mit_Dialogen(Sub() m.tb1.PerformButtonClick(loeschen))))
    End Sub

    <Fact> Public Sub Schnellzugriff_bleibt_je_Benutzer_nach_Neustart_und_springt_zum_Knoten()
        Dim id As Integer = Neuer_Autor()
        Dim m As FrmMain = Angemeldet(id)
        ' Selects the new author under 'Mitarbeiter' and adds it to the quick-access bar.
        ' save_settings runs before the next main form is built, and that form must show the link.
        m.TreeView1.SelectedNode = m.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Mitarbeiter").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Dr. Mueller")
        m.cnt_schnellzugriffleiste.PerformClick()
        m.save_settings()
        Dim items = Angemeldet(id).ButtonBar1.Groups("main").Items
        ' The added link lands at index 7, after seven items, and its Tag holds the tree path.
        ' User 1 still has only seven items, so links are kept per user.
        Assert.Equal("Mitarbeiter\Dr. Mueller", items(7).Tag)
        Assert.Equal(7, Angemeldet(1).ButtonBar1.Groups("main").Items.Count)
        m = Angemeldet(id)
        m.TreeView1.SelectedNode = m.TreeView1.Nodes(0)
        ' Setting the bar's private m_MouseButton field to item 7 lets menOpen act on that item
        ' without a real click. The tree must then jump to the linked node.
        Feld(m.ButtonBar1.GetType(), "m_MouseButton").SetValue(m.ButtonBar1, m.ButtonBar1.Groups("main").Items(7))
        m.ButtonBar1.menOpen.PerformClick()
        Assert.Equal("Mitarbeiter\Dr. Mueller", m.TreeView1.SelectedNode.FullPath)
    End Sub

    <Fact> Public Sub Verknuepfung_umbenennen_und_entfernen_bleibt_nach_Neustart()
        Dim id As Integer = Neuer_Autor()
        Dim m As FrmMain = Angemeldet(id)
        Dim bar As ButtonBarBase = m.ButtonBar1
        Dim f As New Form
        f.Controls.Add(bar)
        f.Show()
        Dim maus As FieldInfo = Feld(bar.GetType(), "m_MouseButton")
        maus.SetValue(bar, bar.Groups("main").Items(0))
        ' Removing item 0 shifts the former second item to index 0, and that item is then renamed.
        ' Tab in the rename box goes through ProcessDialogKey.
        bar.menRemove.PerformClick()
        maus.SetValue(bar, bar.Groups("main").Items(0))
        bar.menRename.PerformClick()
        Dim box As ButtonBarTextBox = bar.Controls.OfType(Of ButtonBarTextBox)().Single()
        box.Text = "Alle Berichte"
        Aufruf(box, "ProcessDialogKey", Keys.Tab)
        m.save_settings()
        Dim items = Angemeldet(id).ButtonBar1.Groups("main").Items
        ' After saving and rebuilding, six items remain. The renamed item shows 'Alle Berichte'
        ' while its Tag still holds 'Berichte'.
        Assert.Equal(6, items.Count)
        Assert.Equal("Alle Berichte", items(0).Text)
        Assert.Equal("Berichte", items(0).Tag)
    End Sub
End Class
