' Logs users in and sets up the main window: the control layout, the menus allowed by the user's
' rights, and a navigation tree whose nodes each carry in their Tag the SQL query used to fill the
' grid. main_init lays out the docked controls, builds the tree and loads settings. do_login saves
' the current user's settings and shows the Login dialog; on success, init_benutzer reloads the
' user record, menus, title and tree. init_treeview rebuilds the tree from a fixed category list,
' and fill_tree_structure then writes each node's query, limiting report queries by BEN.BA. The
' BEN user record and the WSC, WSF and WSS objects are shared by all of these, and their user and
' id fields are set or reset here.
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Management

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Main Funktionen (CS+menu)"


    ''' <summary>
    ''' Success is read from BEN.ID alone: it is zeroed before the Login dialog opens, and only a
    ''' positive value afterwards counts as a successful login. Settings are saved only when a user
    ''' was already logged in, so they are stored under that user's ID before it is cleared.
    ''' </summary>
    Private Sub do_login()
        Dim old_id As Integer
        Try
            If BEN.ID > 0 Then
                save_settings()
            End If
            ' old_id serves two purposes: it restores the session when the login fails, and it
            ' shows whether this is the first login since startup.
            old_id = BEN.ID
            ' If the dialog leaves BEN.ID at 0 (for example on cancel), the attempt counts as
            ' failed.
            BEN.ID = 0
            Dim l As New Login
            l.ShowDialog()
            If BEN.ID > 0 Then
                init_benutzer()

                If old_id = 0 Then
                    ' if old benutzer was 0 then show maincontrols else no action is needed.
                    main_visibility()
                End If
            Else
                ' A failed or cancelled login leaves the previous user logged in, with the same
                ' ID, menus and tree as before.
                BEN.ID = old_id
            End If

        Catch ex As Exception
            ' Both the current and the previous user ID go into the message, so a failure inside
            ' init_benutzer still shows which user switch was under way.
            MsgBox(BEN.ID & Chr(13) & old_id & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Login")
        End Try
    End Sub

#End Region

#Region " Main Init"

    ''' <summary>
    ''' BEN is loaded first because everything after it reads it. set_benutzer_menu uses Art and BV,
    ''' and init_treeview uses BA and ID to build the report queries. load_settings runs last, after
    ''' the tree exists for the new user.
    ''' </summary>
    Private Sub init_benutzer()
        db_functions.Get_Benutzer_Info(BEN.ID, BEN)
        set_benutzer_menu()
        set_form_title()
        ' The ID is copied into WSC and WSF here, as in main_init, so records created later carry
        ' the newly logged-in user.
        WSC.benutzer_id = BEN.ID
        WSF.author_id = BEN.ID
        init_treeview()

        load_settings()
    End Sub

    ''' <summary>
    ''' Each right sets its menu explicitly in both directions. Without the Else branches, a menu
    ''' enabled for a previous user would stay enabled after switching to a user without that right.
    ''' </summary>
    Private Sub set_benutzer_menu()
        If BEN.Art = 3 Then
            mnu_berichte_einstellungen.Enabled = True
        Else
            mnu_berichte_einstellungen.Enabled = False
        End If
        If BEN.BV = True Then
            mnu_benutzer_verwaltung.Enabled = True
        Else
            mnu_benutzer_verwaltung.Enabled = False
        End If
        StatusBar1.Text = "Benutzer: " & BEN.kurzname & " (" & BEN.name & ")"
    End Sub

    ''' <summary>
    ''' Order matters here: CreateMySplitControls must dock and parent the panels before
    ''' init_treeview fills the tree, and the tree must exist before a node can be selected. Any
    ''' exception stops the rest of the setup and is only shown in a message box.
    ''' </summary>
    Private Sub main_init()
        Try
            HelpProvider1.HelpNamespace = AppPath & "\hilfe\starkehilfe.hlp"
            HelpProvider1.SetShowHelp(Me, True)

            pat_icon = Me.patient_icon.Icon
            doc_icon = Me.doctor_icon.Icon
            txb_icon = Me.textbaustein_icon.Icon

            create_rowstyle()
            CreateMySplitControls()

            init_treeview()

            load_settings()


            Dim Breite As Integer = 280
            Dim Hoehe As Integer = 400
            ' After init_treeview, node 0 is the first category from build_default_treeview. If
            ' the tree were empty, Item(0) would throw and be caught below.
            Dim NodeId As TreeNode = Me.TreeView1.Nodes.Item(0)
            Me.TreeView1.SelectedNode = NodeId
            pan_formular.Dock = DockStyle.Fill
            pan_berichte.Dock = DockStyle.Fill

            set_form_title()
            WSC.benutzer_id = BEN.ID
            WSF.author_id = BEN.ID
            load_printer_settings(WSS.stampante)

            ' Showing the second tab and then the first leaves the first tab active, with both
            ' pages shown once.
            TabControl1.SelectedIndex = 1
            TabControl1.SelectedIndex = 0
            Lizenzierung.check_demo()

            Dim nod As TreeNode
            ' Only top-level nodes are searched. If no node has the text "Berichte", the first
            ' node selected above stays selected.
            For Each nod In TreeView1.Nodes
                If nod.Text = "Berichte" Then
                    TreeView1.SelectedNode = nod
                    Exit For
                End If
            Next
            Load_Watermark_Image()
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Critical, "Fehler: Haupt menu init")
        End Try
    End Sub

    Private Sub main_visibility()

        Me.mnu_datei_drucker.Enabled = True
        menu_ansicht.Enabled = True
        menu_bericht.Enabled = True
        menu_formular.Enabled = True
        tb1_btn_delete.Enabled = True
        tb1_btn_edit.Enabled = True
        tb1_btn_open.Enabled = True
        tb1_btn_vorschau.Enabled = True
        tb1_btn_print.Enabled = True
        tb1.Enabled = True
        datagrid.Visible = True
        TreeView1.Visible = True
        mnu_db_sync.Enabled = True

    End Sub


    ''' <summary>
    ''' Only the top-level ancestor of the current selection is remembered, by its FullPath, and
    ''' reselected after the rebuild. A deeper selection falls back to its top-level category, which
    ''' is expanded. When nothing is selected, top_line stays Nothing, which VB compares equal to
    ''' "", so nothing is reselected.
    ''' </summary>
    Public Sub init_treeview()
        Try
            Dim curr_tn As TreeNode
            Dim top_line As String
            If Not TreeView1.SelectedNode Is Nothing Then
                curr_tn = TreeView1.SelectedNode
                Do Until curr_tn.Parent Is Nothing
                    curr_tn = curr_tn.Parent
                Loop
                top_line = curr_tn.FullPath
            End If

            New_Connection(False)
            ' DoEvents lets pending window messages run before the tree is cleared and refilled.
            Windows.Forms.Application.DoEvents()

            TreeView1.BeginUpdate()
            datagrid.ClearStructure()
            build_default_treeview()
            fill_tree_structure(TreeView1)
            TreeView1.EndUpdate()

            'oben gleiche linie  anzeigen
            WSF.f_id = 0
            ' The current form, cross and report IDs are cleared so that no ID from the old tree
            ' stays set after it is rebuilt.
            WSC.CR_ID = 0
            WSC.BID = 0

            If top_line <> "" Then
                Dim tn As TreeNode
                For Each tn In TreeView1.Nodes
                    If tn.FullPath = top_line Then
                        TreeView1.SelectedNode = tn
                        TreeView1.SelectedNode.Expand()
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Preview Formular")
        End Try
    End Sub

    ''' <summary>
    ''' The splitters allow the docked tree to shrink to 75 pixels and always leave at least 100
    ''' pixels for the filled area.
    ''' </summary>
    Private Sub CreateMySplitControls()
        Me.TreeView1.Dock = DockStyle.Left
        Me.splitter1.Dock = DockStyle.Left
        Me.splitter2.Dock = DockStyle.Left
        splitter1.MinExtra = 100
        splitter2.MinExtra = 100
        splitter1.MinSize = 75
        splitter2.MinSize = 75

        datagrid.Dock = DockStyle.Fill

        datagrid.RootTable.ColumnSets.Add()
        ' This placeholder node is removed again when build_default_treeview clears the tree.
        TreeView1.Nodes.Add("TreeView Node")

        TabControl1.Dock = DockStyle.Fill
        TabControl1.TabPages(0).Controls.Add(Me.pan_berichte)
        TabControl1.TabPages(0).Controls.Add(Me.pan_formular)

        pan_preview.Dock = DockStyle.Fill
        TabControl1.TabPages(1).Controls.Add(pan_preview)

        lbl_msg.Dock = DockStyle.Top

        Dim teile As Control() = {datagrid, lbl_msg, splitter1, TreeView1, splitter2, ButtonBar1, StatusBar1, Panel1, tb1}
        Me.Controls.AddRange(teile)
        ' Each control is sent to the back in array order, so tb1 ends up furthest back. WinForms
        ' docks from the back of the z-order forward, so the layout is built from tb1 inward, and
        ' datagrid, with Fill, takes the space left over. Reordering this array changes the
        ' layout.
        For Each c As Control In teile : c.SendToBack() : Next
    End Sub

    ''' <summary>
    ''' Every query stored in a tree node Tag selects the ID first, so hiding column 0 hides the key
    ''' while it stays available in the row.
    ''' </summary>
    Private Sub update_janusgrid(ByVal dbconnection As Object, ByVal sql As Object, ByVal grid As Object)
        Try
            Me.lot.DBJanusGrid_Fill_Oledb(CType(dbconnection, OleDb.OleDbConnection), CStr(sql), CType(grid, Janus.Windows.GridEX.GridEX), gridroot)
            datagrid.RootTable.Columns.Item(0).Visible = False
            If status = stat.bericht Or status = stat.mitarbeiter Then
                ' InStr returns the match position, and any nonzero value counts as True. LCase
                ' makes the search match the [ID_status] alias. If the column were missing, Item
                ' would throw and the error would appear in the message box below.
                If InStr(LCase(CStr(sql)), "id_status") Then ' not necesarry to display id_status in every case
                    datagrid.RootTable.Columns.Item("ID_status").Visible = False
                End If
            End If
        Catch ex As Exception
            MsgBox(CStr(sql) & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Image indexes start at 1: Empfänger gets 1 and Fachbereiche gets 7. These texts must stay as
    ''' written, because fill_tree_structure matches them in lower case and main_init looks for
    ''' "Berichte".
    ''' </summary>
    Private Sub build_default_treeview()
        TreeView1.Nodes.Clear()
        With Me.TreeView1
            .Nodes.Clear()
            Dim detail As String
            Dim list As String
            Dim img As Integer = 0

            list = "Empfänger;Mitarbeiter;Patienten;Formulare;Berichte;Textbausteine;Fachbereiche"

            Dim arr() As String = Split(list, ";")


            For Each detail In arr
                create_node(TreeView1, detail.ToString, img + 1)
                img += 1
            Next detail

        End With
    End Sub

    Private Sub create_node(ByRef TV As TreeView, ByVal text As String, ByVal image As Integer)
        Dim t As New TreeNode
        t.Text = text
        t.ImageIndex = image
        t.SelectedImageIndex = t.ImageIndex
        TV.Nodes.Add(t)
        image += 1
    End Sub

    ''' <summary>
    ''' Each top-level node gets its grid query in Tag. Mitarbeiter and Formulare first get child
    ''' nodes from Fill_Node_With_Sql. Each child's Tag holds the id from the second column of that
    ''' query, and the loop then replaces it with a query filtered by that id.
    ''' </summary>
    Private Sub fill_tree_structure(ByRef TV As TreeView)
        Dim sql, node_sql As String
        Dim nod, subnod, favoriten As TreeNode
        For Each nod In TV.Nodes
            Select Case LCase(nod.Text)
                Case "fachbereiche"
                    sql = "Select ID, title as [Name], description as [Beschreibung] from T_FACHBEREIT WHERE ID > 1 ORDER BY title"
                    nod.Tag = sql
                Case "empfänger"
                    sql = "Select T_DOCTORS.ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], vorname as [Vorname],zusatz as [Zusatz],strasse as [Straße], ort as [Ort], plz as [Plz], land as [Land],tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web], titel as [Titel], fachrichtung as [Fachrichtung], T_DESCTYP.DESCRIPTION as [Typ] from T_DOCTORS LEFT JOIN T_DESCTYP ON T_DOCTORS.TYP_ID = T_DESCTYP.ID WHERE T_DOCTORS.ID > 1 AND aktiv = 1 ORDER BY name"
                    nod.Tag = sql
                Case "patienten"
                    sql = "Select ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], vorname as [Vorname],zusatz as [Zusatz],datum as [Geburtsdatum],strasse as [Straße], ort as [Ort], plz as [Plz], land as [Land],tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web] from T_PATIENTS WHERE ID > 1 AND aktiv = 1 ORDER BY name"
                    nod.Tag = sql
                Case "mitarbeiter"
                    ' Mitarbeiter werden im treeview mit dem fix (grouped) sql string dargestellt. Wenn mitarbeiter ausgewaehlt wird datanode tag wieder sql..
                    sql = "select name as [Name],ID from T_BENUTZER WHERE T_BENUTZER.aktiv = 1 order by name "
                    ' The children are the active users. The Tag of each child holds that user's
                    ' ID until the loop below rewrites it.
                    Me.lot.Fill_Node_With_Sql(WSS.access_connection, sql, nod, -1)

                    sql = "SELECT T_BENUTZER.ID,  T_BENUTZER.KURZNAME as [Kurzname], T_BENUTZER.NAME as [Name], T_ART.DESCRIPTION as [Art], T_BENUTZER.BS as [Berichte schreiben], T_BENUTZER.BF as [Berichte freigeben], T_BENUTZER.FB as [Formulare bearbeiten], T_BENUTZER.TB as [Textbausteine bearbeiten], T_BENUTZER.BV as [Benutzer verwalten], T_BA.DESCRIPTION as [Berichte anzeigen], T_BENUTZER.STAN_BEN as [Automatisch anmelden] FROM (T_BENUTZER INNER JOIN T_ART ON T_BENUTZER.ART = T_ART.ID) INNER JOIN T_BA ON T_BENUTZER.BA = T_BA.ID WHERE T_BENUTZER.aktiv = 1"
                    nod.Tag = sql
                    'Select sql string for each mitarbeiter pannel based upon logo in tree
                    Select Case BEN.BA
                        Case 0
                            sql = ""
                        Case 1
                            sql = "SELECT T_CROSS.ID as ID, T_CROSS.STATUS as [ID_status], T_CROSS.TITLE AS [Bericht], T_CROSS.DATUM as [Datum], T_DESCSTATUS.desc as [Status], T_BENUTZER.NAME AS [Benutzer], T_BENUTZER_1.NAME AS [Autor], T_FORMULAR.TITLE AS [Formular], T_DESCGROUP.DESC_GROUP AS [Gruppe], T_FACHBEREIT.title AS [Fachbereich]  FROM (((((T_CROSS INNER JOIN T_BENUTZER ON T_CROSS.BENUTZER_ID = T_BENUTZER.ID) INNER JOIN T_BENUTZER AS T_BENUTZER_1 ON T_CROSS.AUTHOR_ID = T_BENUTZER_1.ID)  INNER JOIN T_FORMULAR ON T_CROSS.F_ID = T_FORMULAR.F_ID) LEFT JOIN T_FACHBEREIT ON T_CROSS.FACH_ID = T_FACHBEREIT.ID) LEFT JOIN T_DESCGROUP ON  T_FORMULAR.GROUP_ID = T_DESCGROUP.ID) INNER JOIN T_DESCSTATUS ON T_CROSS.STATUS = T_DESCSTATUS.ID   WHERE T_CROSS.BENUTZER_ID = " & BEN.ID
                        Case 2
                            sql = "SELECT T_CROSS.ID as ID, T_CROSS.STATUS as [ID_status], T_CROSS.TITLE AS [Bericht], T_CROSS.DATUM as [Datum], T_DESCSTATUS.desc as [Status], T_BENUTZER.NAME AS [Benutzer], T_BENUTZER_1.NAME AS [Autor], T_FORMULAR.TITLE AS [Formular], T_DESCGROUP.DESC_GROUP AS [Gruppe], T_FACHBEREIT.title AS [Fachbereich]  FROM (((((T_CROSS INNER JOIN T_BENUTZER ON T_CROSS.BENUTZER_ID = T_BENUTZER.ID) INNER JOIN T_BENUTZER AS T_BENUTZER_1 ON T_CROSS.AUTHOR_ID = T_BENUTZER_1.ID)  INNER JOIN T_FORMULAR ON T_CROSS.F_ID = T_FORMULAR.F_ID) LEFT JOIN T_FACHBEREIT ON T_CROSS.FACH_ID = T_FACHBEREIT.ID) LEFT JOIN T_DESCGROUP ON  T_FORMULAR.GROUP_ID = T_DESCGROUP.ID) INNER JOIN T_DESCSTATUS ON T_CROSS.STATUS = T_DESCSTATUS.ID  "

                    End Select
                    node_sql = sql
                    For Each subnod In nod.Nodes
                        'node_sql ausfüllen um die reports anzuzeigen
                        sql = "select title,id from t_cross where benutzer_id = " & subnod.Tag
                        ' With BA 2, a child whose Tag is 5 becomes the query with " WHERE
                        ' t_cross.benutzer_id = 5 ORDER BY T_CROSS.DATUM". Otherwise, only the
                        ' logged-in user's own child gets node_sql, which is already filtered by
                        ' BEN.ID. All other children get an empty Tag.
                        If BEN.BA = 2 Then
                            subnod.Tag = node_sql & " WHERE t_cross.benutzer_id = " & subnod.Tag & " ORDER BY T_CROSS.DATUM"
                        Else
                            If subnod.Tag = BEN.ID Then
                                subnod.Tag = node_sql

                            Else
                                subnod.Tag = ""
                            End If
                        End If
                    Next subnod
                Case "formulare"
                    Dim grouped_sql As String
                    grouped_sql = "SELECT T_FORMULAR.F_ID as ID, T_FORMULAR.TITLE as [Titel], T_BENUTZER.NAME AS [Benutzer], T_FORMULAR.DATUM as [Datum], T_FORMULAR.VERSION as [Version], T_DESCGROUP.DESC_GROUP as [Gruppe], T_FORMULAR.FAVORITEN as [Favoriten], Format(T_FORMULAR.MOD_DATE, 'dd-MM-yyyy HH:mm') as [Änderungsdatum] "
                    ' Formulare werden im treeview mit dem fix (grouped) sql string dargestellt. Wenn formular ausgewaehlt wird datanode tag wieder sql..
                    sql = "select desc_group, id from t_descgroup order by desc_group"
                    ' The children are the form groups. The Tag of each child holds the group id.
                    lot.Fill_Node_With_Sql(WSS.access_connection, sql, nod, -1)

                    sql = grouped_sql & " FROM (T_FORMULAR INNER JOIN T_BENUTZER ON T_FORMULAR.AUTHOR_ID = T_BENUTZER.ID) INNER JOIN T_DESCGROUP ON T_FORMULAR.GROUP_ID = T_DESCGROUP.ID  WHERE T_FORMULAR.AKTIV > 0  ORDER BY T_FORMULAR.TITLE"
                    nod.Tag = sql

                    node_sql = grouped_sql & " FROM (T_FORMULAR INNER JOIN T_BENUTZER ON T_FORMULAR.AUTHOR_ID = T_BENUTZER.ID) INNER JOIN T_DESCGROUP ON T_FORMULAR.GROUP_ID = T_DESCGROUP.ID "

                    For Each subnod In nod.Nodes
                        'node_sql ausfüllen um die reports anzuzeigen
                        sql = "select title,f_id from t_formular where group_id = " & subnod.Tag & " AND T_FORMULAR.GROUP_ID > 0  order by title"
                        ' For example, group id 4 becomes node_sql with " WHERE T_FORMULAR.AKTIV >
                        ' 0 AND T_FORMULAR.group_ID = 4 ORDER BY T_FORMULAR.TITLE", listing only
                        ' the active forms in that group.
                        subnod.Tag = node_sql & " WHERE T_FORMULAR.AKTIV > 0 AND T_FORMULAR.group_ID = " & subnod.Tag & " ORDER BY T_FORMULAR.TITLE"
                    Next subnod

                    ' Favoriten is added after the loop, so the loop never treats its Tag as a
                    ' group id. It uses the parent's icon and lists active forms marked as
                    ' favourites.
                    favoriten = nod.Nodes.Add(" Favoriten")
                    favoriten.Tag = grouped_sql & " FROM (T_FORMULAR INNER JOIN T_BENUTZER ON T_FORMULAR.AUTHOR_ID = T_BENUTZER.ID) INNER JOIN T_DESCGROUP ON T_FORMULAR.GROUP_ID = T_DESCGROUP.ID  WHERE T_FORMULAR.AKTIV > 0 AND T_FORMULAR.FAVORITEN = true  ORDER BY T_FORMULAR.TITLE"
                    favoriten.ImageIndex = nod.ImageIndex
                    favoriten.SelectedImageIndex = favoriten.ImageIndex

                Case "berichte"
                    'Reports sql
                    Select Case BEN.BA
                        Case 0
                            sql = ""
                        Case 1
                            sql = "SELECT T_CROSS.ID as ID, T_CROSS.STATUS as [ID_status], T_CROSS.TITLE AS [Bericht], T_CROSS.BETREFF AS [Betreff], T_CROSS.DATUM as [Datum], T_DESCSTATUS.desc as [Status], T_BENUTZER.NAME AS [Benutzer], T_BENUTZER_1.NAME AS [Autor], T_FORMULAR.TITLE AS [Formular], T_DESCGROUP.DESC_GROUP AS [Gruppe], T_FACHBEREIT.title AS [Fachbereich]  FROM (((((T_CROSS INNER JOIN T_BENUTZER ON T_CROSS.BENUTZER_ID = T_BENUTZER.ID) INNER JOIN T_BENUTZER AS T_BENUTZER_1 ON T_CROSS.AUTHOR_ID = T_BENUTZER_1.ID)  INNER JOIN T_FORMULAR ON T_CROSS.F_ID = T_FORMULAR.F_ID) LEFT JOIN T_FACHBEREIT ON T_CROSS.FACH_ID = T_FACHBEREIT.ID) LEFT JOIN T_DESCGROUP ON  T_FORMULAR.GROUP_ID = T_DESCGROUP.ID) INNER JOIN T_DESCSTATUS ON T_CROSS.STATUS = T_DESCSTATUS.ID   WHERE T_CROSS.BENUTZER_ID = " & BEN.ID & "  AND T_CROSS.ID > 0 ORDER BY T_CROSS.DATUM  "
                        Case 2
                            sql = "SELECT T_CROSS.ID as ID, T_CROSS.STATUS as [ID_status], T_CROSS.TITLE AS [Bericht], T_CROSS.BETREFF AS [Betreff], T_CROSS.DATUM as [Datum], T_DESCSTATUS.desc as [Status], T_BENUTZER.NAME AS [Benutzer], T_BENUTZER_1.NAME AS [Autor], T_FORMULAR.TITLE AS [Formular], T_DESCGROUP.DESC_GROUP AS [Gruppe], T_FACHBEREIT.title AS [Fachbereich]  FROM (((((T_CROSS INNER JOIN T_BENUTZER ON T_CROSS.BENUTZER_ID = T_BENUTZER.ID) INNER JOIN T_BENUTZER AS T_BENUTZER_1 ON T_CROSS.AUTHOR_ID = T_BENUTZER_1.ID)  INNER JOIN T_FORMULAR ON T_CROSS.F_ID = T_FORMULAR.F_ID) LEFT JOIN T_FACHBEREIT ON T_CROSS.FACH_ID = T_FACHBEREIT.ID) LEFT JOIN T_DESCGROUP ON  T_FORMULAR.GROUP_ID = T_DESCGROUP.ID) INNER JOIN T_DESCSTATUS ON T_CROSS.STATUS = T_DESCSTATUS.ID    WHERE T_CROSS.ID > 0 ORDER BY T_CROSS.DATUM  "
                    End Select
                    nod.Tag = sql
                Case "textbausteine"
                    ' Text blocks are listed for every user, with no filter by user or status.
                    sql = "SELECT T_TXB.ID, T_TXB.name as [Name], T_TXB.description as [Beschreibung], T_BENUTZER.NAME As [Benutzer], T_DESCSTATUS.desc As [Status], T_TXB.user_version As [Kundenversion], T_TXB.owner_version As [Herstellerversion], T_TXB.datum as [Datum] FROM (T_TXB INNER JOIN T_DESCSTATUS ON T_TXB.STATUS_ID = T_DESCSTATUS.ID) INNER JOIN T_BENUTZER ON T_TXB.AUTOR_ID = T_BENUTZER.ID"
                    nod.Tag = sql
            End Select
        Next
    End Sub

#End Region


End Class
