Imports System.Xml
Imports DataDynamics.ActiveReports

''' <summary>
''' xUnit creates a new instance for each Fact, so this setup, including the WSS globals, runs again
''' before every test.
''' </summary>
Public Class BerichtTests
    ''' <summary>
    ''' The form is built in the constructor. Editor gives it to new reports as context_id, and
    ''' Unberuehrtes_Datum_bleibt_leer replaces it with its own form.
    ''' </summary>
    Private f_id As Integer
    ''' <summary>
    ''' Must be set before Formular_anlegen runs, because that method writes it into TextBox1's
    ''' field definition.
    ''' </summary>
    Private txb_id As Integer

    Public Sub New()
        Neue_Datenbank()
        WSS.WSC = New CR_info
        WSS.WSF = New F_info
        WSS.demo_version = True
        ' Reihe fills unlisted columns with DBNull. The patient and doctor rows get 2 in column 0,
        ' the value Editor selects and the tests expect as patient_id and doctor_id.
        AddNew_Generic_Record("T_BENUTZER", Reihe(14, 0, 2, 1, "drm", 2, "Dr. Meier", 3, "", 4, 1, 5, True, 6, True, 7, False, 8, False, 9, False, 10, 2, 11, 1, 12, False, 13, False))
        AddNew_Generic_Record("T_PATIENTS", Reihe(20, 0, 2, 3, "Schmidt", 4, "Anna", 17, 1))
        AddNew_Generic_Record("T_DOCTORS", Reihe(22, 0, 2, 3, "Weber", 4, "Klaus", 18, 1))
        Get_Benutzer_Info(1, WSS.BEN)
        txb_id = Textbaustein_anlegen("Lunge frei belüftet.")
        f_id = Formular_anlegen()
    End Sub

    ''' <summary>
    ''' Returns laenge DBNull entries, then each (index, value) pair in paare overwrites its
    ''' position, so Reihe(5, 0, "X", 3, 7) gives X, DBNull, DBNull, 7, DBNull. An index at or above
    ''' laenge throws ArgumentOutOfRangeException, and an odd count of paare throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Shared Function Reihe(ByVal laenge As Integer, ByVal ParamArray paare() As Object) As ArrayList
        Dim arr As New ArrayList
        For i As Integer = 1 To laenge : arr.Add(DBNull.Value) : Next
        For i As Integer = 0 To paare.Length - 1 Step 2 : arr(paare(i)) = paare(i + 1) : Next
        Return arr
    End Function

    ''' <summary>
    ''' Stores a tree "Lunge", with text as its only child, as a text module by way of an XML temp
    ''' file. Returns WSS.TXB.ID as it stands after the write.
    ''' </summary>
    Private Function Textbaustein_anlegen(ByVal text As String) As Integer
        Dim tv As New TreeView
        Dim root As TreeNode = tv.Nodes.Add("Lunge")
        root.NodeFont = New System.Drawing.Font("Arial", 9)
        root.Nodes.Add(text).NodeFont = root.NodeFont
        Dim datei As String = Path.GetTempFileName()
        Tree_To_XML(root, datei, New Hashtable)
        ' Write_TXB_To_DB receives only the file, so the module's name, author and status go
        ' through WSS.TXB.
        WSS.TXB.name = "Befundtexte" : WSS.TXB.description = "" : WSS.TXB.Author_ID = 1 : WSS.TXB.Status_ID = 1
        db_file.Write_TXB_To_DB(datei)
        Return WSS.TXB.ID
    End Function

    ''' <summary>
    ''' Builds a report that joins doctor 1 and patient 1, with two bound text boxes and two free
    ''' ones, TextBox1 and TextBox2. Each free box gets a field definition in T_FIELDEF.
    ''' </summary>
    Private Function Formular_anlegen() As Integer
        Dim rpt As New ActiveReport
        Dim ds As New DataSources.OleDBDataSource
        ds.ConnectionString = WSS.access_connstring
        ds.SQL = "SELECT " & WSS.sel_doctor & "," & WSS.sel_patient & " FROM T_DOCTORS, T_PATIENTS WHERE T_DOCTORS.ID IN (1) AND T_PATIENTS.ID IN (1)"
        rpt.DataSource = ds
        Dim det As Section = rpt.Sections(1)
        det.Controls.Add(New DataDynamics.ActiveReports.TextBox With {.Name = "Empf", .DataField = "Name Empfänger", .Left = 0.5, .Top = 0.1, .Width = 2, .Height = 0.2})
        det.Controls.Add(New DataDynamics.ActiveReports.TextBox With {.Name = "Pat", .DataField = "Name Patient", .Left = 3, .Top = 0.1, .Width = 2, .Height = 0.2})
        det.Controls.Add(New DataDynamics.ActiveReports.TextBox With {.Name = "TextBox1", .Tag = "Befund", .Left = 0.5, .Top = 0.5, .Width = 2, .Height = 0.2})
        det.Controls.Add(New DataDynamics.ActiveReports.TextBox With {.Name = "TextBox2", .Tag = "Therapie", .Left = 0.5, .Top = 0.9, .Width = 2, .Height = 0.2})
        Dim id As Integer = AddNew_Formular(rpt, 1, "Befundbericht", 1, 1)
        create_bericht_table(id, rpt)
        ' Only TextBox1's definition carries txb_id, which Textbaustein_wird_fuer_das_Feld_geladen
        ' expects to see in the editor's tree; TextBox2's definition has 0 there.
        AddNew_Generic_Record("T_FIELDEF", Reihe(5, 0, "BERICHT_" & id, 1, "TextBox1", 2, 1, 3, txb_id, 4, 2))
        AddNew_Generic_Record("T_FIELDEF", Reihe(5, 0, "BERICHT_" & id, 1, "TextBox2", 2, 0, 3, 0, 4, 1))
        Return id
    End Function

    ''' <summary>Opens the editor as Call_Report_Editor does, goes to page 2 and types the texts.</summary>
    Private Function Editor(ByVal neu As Boolean, ByVal vorlage As Boolean, ByVal ParamArray texte() As String) As B_Editor_2
        WSS.WSC.benutzer_id = WSS.BEN.ID
        ' In a single-line If, all colon-joined statements belong to Then, so the four resets
        ' happen only for a new report. Otherwise WSS keeps what Get_Cross_info and
        ' Get_Formular_info loaded.
        If neu Then WSS.WSF.f_id = 0 : WSS.WSC.BID = 0 : WSS.WSC.status = 1 : WSS.WSF.context_id = f_id
        Dim ed As New B_Editor_2
        ed.als_vorlage = vorlage
        ed.Show()
        ' Runs the messages queued by Show before the controls are searched.
        Application.DoEvents()
        If neu Then
            ' Find returns a Control, so the cast to Object makes Value late-bound. The value 2
            ' picks the rows that have 2 in column 0.
            CType(ed.Controls.Find("cmb_patient", True)(0), Object).Value = 2
            CType(ed.Controls.Find("cmb_doctor", True)(0), Object).Value = 2
            ed.Controls.Find("txt_title", True)(0).Text = "Kontrolle"
        End If
        ed.do_weiter()
        ' Text i goes into field i: the first into the field shown after do_weiter, each later one
        ' after do_next_field. With no texte, the loaded values stay.
        For i As Integer = 0 To texte.Length - 1
            If i > 0 Then ed.do_next_field()
            ed.current_usercontrol.richtext.Text = texte(i)
        Next
        Return ed
    End Function

    Private Function Neuer_Bericht() As Integer
        Dim ed As B_Editor_2 = Editor(True, False, "Lunge frei belüftet.", "Ruhe")
        Assert.True(ed.do_save(True))
        ed.Dispose()
        Return WSS.WSC.CR_ID
    End Function

    ''' <summary>
    ''' Reads a report back without the editor, from its form layout and its BERICHT_&lt;f_id&gt;
    ''' row. For example, it gives "Lunge frei belüftet.|Ruhe" for TextBox1 and TextBox2.
    ''' </summary>
    Private Function Gespeicherte_Texte(ByVal cr_id As Integer) As String
        Get_Cross_info(cr_id)
        Dim rpt As New ActiveReport
        load_formular_from_DB(WSS.WSC.f_id, rpt)
        load_rpt_values_from_database("BERICHT_" & WSS.WSC.f_id, WSS.WSC, rpt)
        Dim a As Object = rpt.Sections(1).Controls("TextBox1"), b As Object = rpt.Sections(1).Controls("TextBox2")
        Return a.Text & "|" & b.Text
    End Function

    <Fact> Public Sub Neuer_Bericht_wird_gespeichert_und_gezaehlt()
        Dim cr_id As Integer = Neuer_Bericht()
        Assert.Equal("Lunge frei belüftet.|Ruhe", Gespeicherte_Texte(cr_id))
        Assert.Equal(2, WSS.WSC.patient_id)
        Assert.Equal(2, WSS.WSC.doctor_id)
        Assert.Equal("Schmidt, Anna", WSS.WSC.title)
        Assert.Equal("1", one_shot_query("select BERICHTE from T_BCOUNTER"))
    End Sub

    <Fact> Public Sub Bericht_bearbeiten_zeigt_und_speichert_die_Texte()
        Dim cr_id As Integer = Neuer_Bericht()
        ' Editor(False, …) works on what these calls load into WSS, so they must come first.
        Get_Cross_info(cr_id) : Get_Formular_info(WSS.WSC.f_id)
        Dim ed As B_Editor_2 = Editor(False, False)
        Assert.Equal("Bericht bearbeiten - Schmidt, Anna - Schritt 1 von 2", ed.Text)
        Assert.Equal("Lunge frei belüftet.", ed.current_usercontrol.richtext.Text)
        ed.current_usercontrol.richtext.Text = "Erguss links."
        ed.do_save(False)
        ed.Dispose()
        Assert.Equal("Erguss links.|Ruhe", Gespeicherte_Texte(cr_id))
        ' Saving an edited report updates it, so T_CROSS still holds one report.
        Assert.Equal("1", one_shot_query("select count(*) from T_CROSS where ID > 0"))
    End Sub

    <Fact> Public Sub Vorlage_wird_neuer_Bericht()
        Dim alt As Integer = Neuer_Bericht()
        Get_Cross_info(alt) : Get_Formular_info(WSS.WSC.f_id)
        Dim ed As B_Editor_2 = Editor(False, True)
        ' As a template, the report is saved according to ed.neue_bericht. The test expects a
        ' second report with the same texts and the counter at 2.
        ed.do_save(ed.neue_bericht)
        ed.Dispose()
        Assert.NotEqual(alt, WSS.WSC.CR_ID)
        Assert.Equal(Gespeicherte_Texte(alt), Gespeicherte_Texte(WSS.WSC.CR_ID))
        Assert.Equal("2", one_shot_query("select BERICHTE from T_BCOUNTER"))
    End Sub

    <Fact> Public Sub Textbaustein_wird_fuer_das_Feld_geladen()
        ' The two texts differ by one trailing dot. Each must come back unchanged as the text
        ' attribute of the first node in the stored XML.
        For Each text As String In New String() {"Lunge frei.", "Lunge frei.."}
            Dim id As Integer = Textbaustein_anlegen(text)
            Dim datei As String = Path.GetTempFileName()
            Assert.True(db_file.read_txb_from_DB(datei, id))
            Dim x As New XmlDocument
            x.Load(datei)
            Assert.Equal(text, x.DocumentElement.FirstChild.Attributes("text").Value)
        Next
        ' The field's tree shows the constructor's module, because TextBox1 is defined with txb_id
        ' and not with the modules just stored.
        Dim ed As B_Editor_2 = Editor(True, False, "")
        Assert.Equal("Lunge frei belüftet.", ed.current_usercontrol.TreeView1.Nodes(0).Nodes(0).Text)
        ed.Dispose()
    End Sub

    <Fact> Public Sub Unberuehrtes_Datum_bleibt_leer()
        Dim rpt As New ActiveReport
        ' A date field (Tag #GETD#…) with preset text that is left untouched must be saved as an
        ' empty column.
        rpt.Sections(1).Controls.Add(New DataDynamics.ActiveReports.TextBox With {.Name = "Datum1", .Tag = "#GETD#Aufnahmedatum", .Text = "15.12.2026"})
        ' With f_id replaced, Editor(True, …) opens a new report on this form.
        f_id = AddNew_Formular(rpt, 1, "Aufnahme", 1, 1)
        create_bericht_table(f_id, rpt)
        Dim ed As B_Editor_2 = Editor(True, False)
        Assert.True(ed.do_save(True))
        ed.Dispose()
        Assert.Equal("", Abfrage("select Datum1 from BERICHT_" & f_id & " where BID = ?", WSS.WSC.BID))
        ' A non-date text in the date column must not stop the report from being reopened and
        ' saved.
        Abfrage("update BERICHT_" & f_id & " set Datum1 = 'unbekannt' where BID = ?", WSS.WSC.BID)
        Get_Cross_info(WSS.WSC.CR_ID) : Get_Formular_info(f_id)
        ' ed is reassigned inside the lambda, so the Dispose below closes the second editor.
        Mit_Dialogen(Sub()
                         ed = Editor(False, False)
                         Assert.True(ed.do_save(False))
                     End Sub)
        ed.Dispose()
    End Sub

    <Fact> Public Sub Leeres_Pflichtfeld_verhindert_das_Speichern()
        Dim ed As B_Editor_2 = Editor(True, False, "", "Ruhe")
        Assert.Equal(2, ed.check_empty_fields())
        ed.Dispose()
        ed = Editor(True, False, "Befund", "")
        Assert.Equal(1, ed.check_empty_fields())
        ed.Dispose()
        ' An existing report with its first field emptied: when Yes is answered, ask_save must
        ' return False.
        Get_Cross_info(Neuer_Bericht()) : Get_Formular_info(WSS.WSC.f_id)
        ed = Editor(False, False, "")
        Mit_Dialogen(Sub() Assert.False(CBool(ed.ask_save())), Sub(d) d.DialogResult = DialogResult.Yes)
        ed.Dispose()
    End Sub

    <Fact> Public Sub Vollbild_gibt_der_Vorschau_die_Breite()
        Dim ed As B_Editor_2 = Editor(True, False, "Befund")
        ' full_screen must widen pan_right by more than 100 pixels once DoEvents has run the
        ' layout; the message gives both widths.
        Dim vorschau As Control = ed.Controls.Find("pan_right", True)(0)
        Dim schmal As Integer = vorschau.Width
        ed.full_screen()
        Application.DoEvents()
        Assert.True(vorschau.Width > schmal + 100, schmal & " -> " & vorschau.Width)
        ed.Dispose()
    End Sub

    <Fact> Public Sub Status_aendern_und_loeschen()
        Dim cr_id As Integer = Neuer_Bericht()
        Dim haupt As New FrmMain
        Get_Cross_info(cr_id)
        ' Both calls act on the report that Get_Cross_info loaded. Deletion sets the status to -1
        ' and keeps the T_CROSS row.
        Assert.Equal(1, haupt.do_change_status(3))
        Assert.Equal("3", Abfrage("select status from T_CROSS where ID = ?", cr_id))
        Assert.Equal(1, haupt.do_delete_berichte())
        Assert.Equal("-1", Abfrage("select status from T_CROSS where ID = ?", cr_id))
        haupt.Dispose()
    End Sub

    <Fact> Public Sub Rechtsklick_behaelt_die_Auswahl_und_loescht_beide()
        Dim ids() As Integer = {Neuer_Bericht(), Neuer_Bericht()}
        Dim haupt As New FrmMain
        Aufruf(haupt, "init_benutzer")
        haupt.TreeView1.SelectedNode = haupt.TreeView1.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Berichte")
        Aufruf(haupt, "handle_treeview")
        ' The grid is placed on a shown form so its rows get display rectangles; for a row that is
        ' not displayed, GetRowDisplayRectangle returns an empty rectangle.
        Dim f As New Form
        f.Controls.Add(haupt.datagrid)
        f.Show()
        Dim dgv As DataGridView = haupt.datagrid.Controls.OfType(Of DataGridView)().Single()
        dgv.Rows(0).Selected = True : dgv.Rows(1).Selected = True
        Dim zeile = dgv.GetRowDisplayRectangle(1, False)
        ' A right click 3 pixels into row 1, with rows 0 and 1 selected, must keep both selected,
        ' so the delete covers both reports.
        Aufruf(dgv, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, zeile.Top + 3, 0))
        Assert.Contains("Wollen Sie diese Berichte löschen?", Mit_Dialogen(AddressOf haupt.cm_delete.PerformClick))
        Assert.Equal("2", Abfrage("select count(*) from T_CROSS where status = -1 and ID in (?, ?)", ids(0), ids(1)))
        f.Dispose()
    End Sub

    <Fact> Public Sub Freigeben_nur_mit_Recht_BF()
        For Each bf As Boolean In New Boolean() {True, False}
            WSS.BEN.BF = bf
            WSS.WSC.status = 1
            Dim f As New Form, p As New pan_fertig
            f.Controls.Add(p)
            f.Show()
            Application.DoEvents()
            Assert.Equal(bf, p.Controls.Find("radfreigegeben", True)(0).Enabled)
            f.Dispose()
        Next
    End Sub

    <Fact> Public Sub Einstellungen_speichern_NFB()
        Dim f As New frm_Einstellungen
        f.Show()
        Application.DoEvents()
        CType(f.Controls.Find("Radio_ja", True)(0), RadioButton).Checked = True
        CType(f.Controls.Find("btn_save_global", True)(0), Button).PerformClick()
        Assert.Equal("True", one_shot_query("select NFB from T_GLOBALS"))
    End Sub

    <Fact> Public Sub Drucken_nicht_freigegeben_nur_mit_NFB_und_Freigeben_nur_mit_BF()
        Get_Cross_info(Neuer_Bericht())
        ' Each case gives NFB, BF, the button and the expected retval. Without NFB, btn_5 leaves
        ' 0; with NFB, it gives 1; with NFB but no BF, btn_6 leaves 0.
        For Each fall As Object() In New Object() {New Object() {False, True, "btn_5", 0}, New Object() {True, True, "btn_5", 1}, New Object() {True, False, "btn_6", 0}}
            Abfrage("UPDATE T_GLOBALS SET NFB = ?", fall(0))
            WSS.BEN.BF = fall(1)
            ' Reset in each pass so no case inherits the previous one's status or retval.
            WSS.WSC.status = 2 : WSS.WSC.retval = 0
            Dim d As New Drucken
            d.Show()
            Application.DoEvents()
            Dim knopf As Button = d.Controls.Find(fall(2), True)(0)
            Mit_Dialogen(AddressOf knopf.PerformClick)
            Assert.Equal(fall(3), WSS.WSC.retval)
            d.Dispose()
        Next
        Assert.Equal("1", Abfrage("select status from T_CROSS where ID = ?", WSS.WSC.CR_ID))
    End Sub

    <Fact> Public Sub Demoversion_sperrt_ab_50_Berichten()
        ' At 50 reports, with demo_version set in the constructor, the licensing form must appear
        ' instead of the editor.
        sql_cmd("UPDATE T_BCOUNTER SET BERICHTE = 50")
        Dim haupt As New FrmMain
        Dim gesehen As List(Of String) = Mit_Dialogen(Sub() Aufruf(haupt, "Call_Report_Editor", True))
        haupt.Dispose()
        Assert.Contains("Frm_Lizenzierung", gesehen)
        Assert.DoesNotContain("B_Editor_2", gesehen)
    End Sub

    <Fact> Public Sub Text_Korrektur_mit_Word()
        Dim ed As B_Editor_2 = Editor(True, False, "Lunge frei")
        ' The Word stub finds no errors and its checks do nothing, so only the end message is
        ' expected and the text stays as typed.
        Assert.Equal(New String() {"Korrektur beendet"}, Mit_Dialogen(AddressOf ed.text_korrektur))
        Assert.Equal("Lunge frei", ed.current_usercontrol.richtext.Text)
        ed.Dispose()
    End Sub
End Class
