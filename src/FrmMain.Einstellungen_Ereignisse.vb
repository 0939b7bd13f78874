' Handles the main window's menu, context menu, tree and grid events, and stores per-user
' quick-access buttons and the chosen printer in the database. Startup in FrmMain_Load opens the
' connection, checks for a running database update, the license and program updates, then picks a
' default user or asks for a login. The tree view drives the shared status value, which
' get_status_name, show_preview, update_WS_info and the context-menu handlers all branch on.
' Quick-access buttons store a tree node's FullPath in their Tag, and clicking one selects that
' node again through expand_node and scan_node. Closing the form runs save_settings before the
' process ends.
Imports System.Drawing.Printing
Imports DotNetWidgets
Imports Janus.Windows.GridEX
Imports ICSharpCode.SharpZipLib.Zip
Imports ActiveReports
Imports ActiveReports.Viewer
Imports System.Data.OleDb

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps exactly one printer row in t_config by deleting every row before inserting the new
    ''' name. Single quotes in the name are doubled so the SQL string literal stays intact, e.g. a
    ''' printer named O'Neil is stored from the text 'O''Neil'.
    ''' </summary>
    Sub save_printer_settings(ByVal printer As PrinterSettings)
        Dim sql As String
        Try
            sql = "delete from t_config"
            sql_cmd(sql, False)
            sql = "insert into t_config values ('" & Replace(printer.PrinterName, "'", "''") & "')"
            sql_cmd(sql, False)
        Catch ex As Exception
            ' The failing SQL text is shown with the error so the failing statement can be seen.
            MsgBox(sql & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Drucker setting speichern")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the name saved by save_printer_settings into the caller's PrinterSettings. A missing
    ''' or empty value leaves the current printer unchanged.
    ''' </summary>
    Function load_printer_settings(ByRef printer As PrinterSettings)
        Dim sql As String
        Dim val As String
        Try
            sql = "select stampante from t_config"
            val = one_shot_query(sql, False)
            If Not val Is Nothing AndAlso val <> "" Then
                printer.PrinterName = val
            End If
        Catch ex As Exception
            MsgBox(sql & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Drucker settings laden")
        End Try

    End Function

    ''' <summary>
    ''' Report-like lists (bericht, mitarbeiter, doctor, patient) preview with True and the form
    ''' list with False. Any other status shows no preview but still returns focus to the tree.
    ''' </summary>
    Sub show_preview()
        Select Case status
            Case stat.bericht, stat.mitarbeiter, stat.doctor, stat.patient
                pan_preview.show_preview(True)
            Case stat.formular
                pan_preview.show_preview(False)
        End Select
        TreeView1.Focus()
        TreeView1.Focus()
    End Sub

    ''' <summary>
    ''' Rewrites the current user's quick-access rows only when butbar_changed is set. All of the
    ''' user's T_SETTINGS rows are deleted first and every button with a non-empty Tag is saved
    ''' again, so the table mirrors the bar exactly.
    ''' </summary>
    Sub save_settings()
        Dim item As Janus.Windows.ButtonBar.ButtonBarItem
        Dim group As Janus.Windows.ButtonBar.ButtonBarGroup

        Try
            If butbar_changed Then
                sql_cmd("delete * from T_SETTINGS WHERE USERID = " & BEN.ID, False)
                For Each group In ButtonBar1.Groups
                    For Each item In group.Items
                        If item.Tag <> "" Then
                            save_zugriff(item.Text, CStr(item.Tag), item.SmallImageIndex)
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Settings speichern")
        End Try

    End Sub
    ''' <summary>
    ''' Empties every button group, then rebuilds the bar from the user's T_SETTINGS rows.
    ''' </summary>
    Sub load_settings()
        Dim dr As OleDb.OleDbDataReader
        Dim group As Janus.Windows.ButtonBar.ButtonBarGroup
        Dim item As Janus.Windows.ButtonBar.ButtonBarItem
        Dim i As Integer
        Try
            For Each group In ButtonBar1.Groups
                ' The bound is read once, so always removing item 0 clears the whole group: with 3
                ' items the loop removes the first item three times.
                For i = 0 To group.Items.Count - 1
                    item = group.Items(0)
                    group.Items.Remove(item)
                Next
            Next
            dr = sql_query("select * from T_SETTINGS where USERID = " & BEN.ID, dr)
            Do While dr.Read
                ' Columns 1, 2 and 3 are read as caption, tree path and image index, the same
                ' values save_zugriff receives in save_settings.
                add_buttonbar_button(CStr(dr.GetValue(1)), "main", CStr(dr.GetValue(2)), CInt(dr.GetValue(3)))
            Loop
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Schnellzugriff laden")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the current status to the key used for stored grid layouts. The form list returns
    ''' "favoriten" instead of "formular" when the selected tree node is the Favoriten node, so a
    ''' tree node must be selected in that case. Statuses not listed return Nothing.
    ''' </summary>
    Function get_status_name() As String
        Select Case status
            Case stat.bericht
                Return "bericht"
            Case stat.doctor
                Return "empfänger"
            Case stat.fachbereich
                Return "fachbereich"
            Case stat.formular
                If Trim(TreeView1.SelectedNode.Text) = "Favoriten" Then
                    Return "favoriten"
                Else
                    Return "formular"
                End If
            Case stat.mitarbeiter
                Return "mitarbeiter"
            Case stat.patient
                Return "patient"
            Case stat.textbaustein
                Return "textbaustein"
        End Select
    End Function

    ''' <summary>
    ''' Opens the selected report as a template: als_vorlage stays True only while
    ''' berichte_bearbeiten runs, so that call is the only one that sees it. The row count taken
    ''' beforehand goes to extra_refresh to compare with the refreshed grid.
    ''' </summary>
    Private Sub bericht_als_vorlage()
        table_changed = False
        Dim count As Integer
        count = datagrid.RowCount
        als_vorlage = True
        berichte_bearbeiten()
        extra_refresh(0, 0, CInt(count))
        datagrid.Select()
        als_vorlage = False
    End Sub

    ''' <summary>
    ''' Builds row styles 1 to 4 from the back colors of grid columns 1 to 4, so the cell style
    ''' colors of those columns set the row colors.
    ''' </summary>
    Sub create_rowstyle()
        Dim i As Integer
        For i = 1 To 4
            rowstyle(i) = New GridEXFormatStyle
            rowstyle(i).BackColor = datagrid.RootTable.Columns(i).CellStyle.BackColor
        Next
    End Sub

    ''' <summary>
    ''' Walks the top-level rows and hands each one to recursive_row so rows inside groups are
    ''' colored as well.
    ''' </summary>
    Sub set_grid_color()
        Dim r As Janus.Windows.GridEX.GridEXRow
        For Each r In datagrid.GetRows
            recursive_row(r)
        Next
    End Sub

    ''' <summary>
    ''' Group headers are descended into; only data rows get a style.
    ''' </summary>
    Sub recursive_row(ByVal row As Janus.Windows.GridEX.GridEXRow)
        Dim r As Janus.Windows.GridEX.GridEXRow
        If row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
            For Each r In row.GetChildRows
                recursive_row(r)
            Next
        Else
            ' The value in cell 1 is the rowstyle index, so values 1 to 4 pick the styles built in
            ' create_rowstyle.
            row.RowStyle = rowstyle(row.Cells(1).Value)
        End If
    End Sub

    ''' <summary>
    ''' In the report list every formatted row triggers a full recoloring pass over all rows.
    ''' </summary>
    Private Sub datagrid_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles datagrid.FormattingRow

        If status = stat.bericht Then
            set_grid_color()
        End If

    End Sub

    ''' <summary>
    ''' Searches every root node of TreeView1 and selects the match in Tree; the only caller passes
    ''' TreeView1 for both.
    ''' </summary>
    Private Sub expand_node(ByRef Tree As System.Windows.Forms.TreeView, ByVal fullpath As String)
        Dim n As System.Windows.Forms.TreeNode

        For Each n In TreeView1.Nodes
            scan_node(n, Tree, fullpath)
        Next

    End Sub
    ''' <summary>
    ''' Depth-first search on FullPath. The search does not stop at a match, so if two nodes share a
    ''' path the last one visited ends up selected. Setting SelectedNode raises AfterSelect, which
    ''' loads the matching list.
    ''' </summary>
    Private Sub scan_node(ByVal node As System.Windows.Forms.TreeNode, ByRef Tree As System.Windows.Forms.TreeView, ByVal fullpath As String)
        Dim n As System.Windows.Forms.TreeNode
        If node.FullPath = fullpath Then
            Tree.Select()
            Tree.SelectedNode = node
        End If
        For Each n In node.Nodes
            scan_node(n, Tree, fullpath)
        Next
    End Sub

    Private Sub mnu_schnittstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_schnittstellen.Click
        Dim frm As New connection_manager
        frm.ShowDialog()
    End Sub


    Private Sub mnu_txb_editor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_txb_editor.Click
        Dim frm As New testxml
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The menu check mark is the single source for whether the tree and its splitter are shown;
    ''' the following toggles work the same way for their bars.
    ''' </summary>
    Private Sub mnu_Ordnerliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Ordnerliste.Click
        mnu_Ordnerliste.Checked = Not mnu_Ordnerliste.Checked
        TreeView1.Visible = mnu_Ordnerliste.Checked
        splitter1.Visible = mnu_Ordnerliste.Checked
    End Sub

    Private Sub mnu_statusleiste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_statusleiste.Click
        mnu_statusleiste.Checked = Not mnu_statusleiste.Checked
        StatusBar1.Visible = mnu_statusleiste.Checked
    End Sub

    Private Sub mnu_Symbolleiste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Symbolleiste.Click
        mnu_Symbolleiste.Checked = Not mnu_Symbolleiste.Checked
        tb1.Visible = mnu_Symbolleiste.Checked
    End Sub

    Private Sub mnu_Schnellzugriffleiste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Schnellzugriffleiste.Click
        mnu_Schnellzugriffleiste.Checked = Not mnu_Schnellzugriffleiste.Checked
        ButtonBar1.Visible = mnu_Schnellzugriffleiste.Checked
    End Sub

    Private Sub mnu_infotext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_infotext.Click
        mnu_infotext.Checked = Not mnu_infotext.Checked
        Label1.Visible = mnu_infotext.Checked
    End Sub


    Private Sub mnu_login_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_login.Click
        do_login()
    End Sub

    ''' <summary>
    ''' The tree is rebuilt after the dialog closes so changes made in it appear.
    ''' </summary>
    Private Sub mnu_formular_organisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_organisieren.Click
        Dim frm As New frm_organisieren
        frm.ShowDialog()
        init_treeview()
    End Sub
    Private Sub mnu_formular_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_delete.Click
        delete_formular()
    End Sub

    Private Sub mnu_berichte_vorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_vorschau.Click
        preview_berichte(False)
    End Sub

    Private Sub mnu_berichte_drucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_drucken.Click
        preview_berichte(True)
    End Sub
    Private Sub mnu_formular_drucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_drucken.Click
        preview_formular(True)
    End Sub
    Private Sub mnu_new_formular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new_formular.Click
        neue_formular()
    End Sub

    Private Sub mnu_formular_bearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_bearbeiten.Click
        formular_bearbeiten()
        ' Refreshes the preview after editing so it shows the changed form.
        show_preview()
    End Sub

    Private Sub mnu_neue_berichte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_neue_berichte.Click
        neue_berichte()
    End Sub

    Private Sub mnu_berichte_bearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_bearbeiten.Click
        berichte_bearbeiten()
    End Sub

    Private Sub mnu_formular_vorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_vorschau.Click
        preview_formular(False)

    End Sub

    Private Sub mnu_berichte_als_vorlage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_als_vorlage.Click
        bericht_als_vorlage()

    End Sub

    Private Sub mnu_berichte_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_delete.Click
        delete_berichte()
    End Sub

    ''' <summary>
    ''' The dialog edits the stampante object directly, so its PrinterName holds the new choice
    ''' afterwards. The name is saved whenever it is non-empty, whatever button closed the dialog.
    ''' </summary>
    Private Sub mnu_datei_drucker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_datei_drucker.Click
        Try
            PrintDialog.PrinterSettings = stampante
            PrintDialog.ShowDialog()
            If stampante.PrinterName <> "" Then
                save_printer_settings(stampante)
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Drucker wählen")
        End Try
    End Sub

    Private Sub mnu_datei_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_datei_beenden.Click
        Close_Application()
    End Sub

    ''' <summary>
    ''' Close raises Closing, which runs save_settings; End then stops the whole process at once.
    ''' </summary>
    Private Sub Close_Application()
        Try
            Me.Close()
            End
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Haupt Form beenden")
        End Try
    End Sub


    ''' <summary>
    ''' The same selection dialog serves as editor for several master tables; the tree is rebuilt
    ''' afterwards to show changed entries. The user table below does not rebuild the tree.
    ''' </summary>
    Private Sub mnu_stammdaten_patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_stammdaten_patient.Click
        Dim frm As New frm_select
        frm.table = "T_PATIENTS"
        frm.show_select_button = False
        frm.ShowDialog()
        init_treeview()
    End Sub

    Private Sub mnu_stammdaten_doctor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_stammdaten_doctor.Click
        Dim frm As New frm_select
        frm.table = "T_DOCTORS"
        frm.show_select_button = False
        frm.ShowDialog()
        init_treeview()
    End Sub

    Private Sub mnu_berichte_change_status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_change_status.Click

    End Sub

    Private Sub mnu_help_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_help_info.Click
        ' no_timer is set so the splash form stays open until closed instead of closing by itself
        ' as at startup.
        Dim frm As New splash
        frm.no_timer = True
        frm.ShowDialog()
    End Sub

    Private Sub mnu_help_content_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_help_content.Click
        Try
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace, CType(15, HelpNavigator), 0)
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Hilfedatei ausführen")
        End Try
    End Sub

    Private Sub mnu_fachbereit_manager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_fachbereit_manager.Click
        Dim frm As New frm_select
        frm.table = "T_FACHBEREIT"
        frm.show_select_button = False
        frm.ShowDialog()
        init_treeview()
    End Sub

    Private Sub mnu_benutzer_verwaltung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_benutzer_verwaltung.Click
        Dim frm As New frm_select
        frm.table = "T_BENUTZER"
        frm.show_select_button = False
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' On the first activation during startup the form is hidden and loading is cleared, so later
    ''' activations leave it visible.
    ''' </summary>
    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If loading Then
            Me.Visible = False
            loading = False
        End If
    End Sub


    ''' <summary>
    ''' Startup sequence; each step can end the process, so the order matters.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String
        Dim id As String
        Try
            ' The first connection must succeed before anything reads the database; if the user
            ' quits there the form is disposed and End stops the program.
            DB_Connection.First_Connection()
            If DB_Connection.Quit Then
                Me.Dispose()
                End
            End If

            ' Stops the start while another user is updating the database.
            If Is_Database_Updating() Then
                Dim msg As String
                msg = "Die Datenbank wird von einer anderen Benutzer aktualisiert." & vbCr
                msg = msg & "Schließen Sie Starke Berichte, und wiederholen Sie den" & vbCr
                msg = msg & "Vorgang nach der Aktualisierung."
                MsgBox(msg, MsgBoxStyle.Exclamation)
                Me.Dispose()
                End
            End If


            ' In internal mode MinID is set to 1, the demo mode is turned off and the layout-save
            ' button is shown; otherwise that button stays hidden.
            If intern_use Then
                MinID = 1
                demo_version = False
                MsgBox("Achtung: Interne Priderex Version", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                tb1_layout_save.Visible = True
            Else
                tb1_layout_save.Visible = False
            End If
            ' Repeats the license check until test_license returns True; the paths that give up
            ' call Close_Application, whose End stops the loop.
            While Not test_license()
            End While

            ' The splash form is shown modally, so the main form only becomes visible and
            ' initialised after it closes.
            Dim splash As New splash
            splash.ShowDialog()

            Me.Visible = True
            Me.Activate()
            main_init()

            ' Update check result 1 verifies the license again and -1 ends the program; any other
            ' value continues the start.
            Select Case cls_update.check_update()
                Case 1
                    Lizenzierung.VerifyLicense()
                Case -1
                    Me.Dispose()
                    End
            End Select

            ' A user flagged in STAN_BEN is logged in without a prompt; if none is flagged an
            ' empty result leads to the login dialog.
            sql = "select ID from T_BENUTZER where STAN_BEN = true"
            id = one_shot_query(sql, False)

            If id <> "" Then
                BEN.ID = CInt(id)
                init_benutzer()
                main_visibility()
            Else
                do_login()
            End If
            connstring = access_connstring
        Catch ex As Exception
            ' Any startup failure shows the error and shuts the program down, since the form may
            ' be half initialised.
            MsgBox(sql & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Critical, "Fehler: Haupt menu laden")
            Close_Application()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the list for the selected node, then sets flag and moves focus to the grid.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        handle_treeview()
        flag = True
        datagrid.Select()
    End Sub

    Private Sub ButtonBar1_ItemClick(ByVal sender As System.Object, ByVal e As Janus.Windows.ButtonBar.ItemEventArgs) Handles ButtonBar1.ItemClick
        ' The item Tag holds a tree FullPath, saved by cnt_schnellzugriffleiste_Click or read back
        ' in load_settings.
        expand_node(TreeView1, e.Item.Tag)
    End Sub

    Private Sub cnt_schnellzugriffleiste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cnt_schnellzugriffleiste.Click
        Dim node As System.Windows.Forms.TreeNode
        node = TreeView1.SelectedNode
        ' Stores the node's FullPath as the button Tag so expand_node can find the node again; the
        ' bar is saved on close only if butbar_changed is set elsewhere.
        add_buttonbar_button(node.Text, "main", node.FullPath, node.ImageIndex)
    End Sub


    Private Sub btn_report_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call_Report_Editor(False)
    End Sub

    ''' <summary>
    ''' Loads the detail objects for the grid's first selected row according to the current status.
    ''' An empty selection or empty ID cell does nothing.
    ''' </summary>
    Private Sub update_WS_info()
        Dim s As String
        Try
            If datagrid.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            s = datagrid.SelectedItems(0).GetRow.Cells("ID").Text
            If s = "" Then
                Exit Sub
            End If
            Select Case status
                Case stat.formular
                    Get_Formular_info(CInt(s.ToString))
                Case stat.bericht, stat.mitarbeiter, stat.patient, stat.doctor
                    ' Get_Formular_info reads WSC.f_id only after Get_Cross_info has run for the
                    ' same ID, so these calls must stay in this order between the status menu
                    ' reset and update.
                    reset_status_menu()
                    Get_Cross_info(CInt(s.ToString))
                    Get_Formular_info(WSC.f_id)
                    set_status_menu()
                Case stat.textbaustein
                    TXB.ID = CInt(s)
                ' The fachbereich list needs no detail data.
                Case stat.fachbereich
            End Select
        Catch ex As Exception
            MsgBox(s & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Grid click")
        End Try
    End Sub

    ''' <summary>
    ''' Double-click runs code 1, the same action as the context menu's edit item, only when the
    ''' first cell of the selected row holds a non-empty value.
    ''' </summary>
    Private Sub datagrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles datagrid.DoubleClick
        Dim s As String
        Try
            If datagrid.RecordCount = 0 Then
                Exit Sub
            End If
            If datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then
                Exit Sub
            End If

            s = datagrid.SelectedItems(0).GetRow.Cells(0).Text
            If s = "" Then
                Exit Sub
            End If

            do_buttonbar_action(1)

        Catch ex As Exception
            MsgBox(s & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler Grid doppelclick")
        End Try
    End Sub


    ''' <summary>
    ''' A right click would not change the selection by itself, so the node under the cursor is
    ''' selected first; pending messages are then processed before the handler returns.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Dim selected_node As System.Windows.Forms.TreeNode

        If e.Button = Windows.Forms.MouseButtons.Right Then
            selected_node = TreeView1.GetNodeAt(e.X, e.Y)
            If selected_node IsNot Nothing Then
                TreeView1.SelectedNode = selected_node
            End If
            Application.DoEvents()
        End If
    End Sub


    Private Sub datagrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datagrid.SelectionChanged
        update_WS_info()
    End Sub

    ''' <summary>
    ''' Quick-access buttons are written on every close, including the one started by
    ''' Close_Application.
    ''' </summary>
    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        save_settings()
    End Sub

    Private Sub mnu_grid_save_layout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        save_layout()
    End Sub
    ''' <summary>
    ''' After applying the layout stored for the current status, loaded_layout is cleared and filled
    ''' with the grid's layout data, so it holds the layout just applied.
    ''' </summary>
    Private Sub mnu_grid_load_layout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim txt As String
        txt = get_status_name()
        load_grid_layout(datagrid, txt)
        loaded_layout.Length = 0
        loaded_layout.Append(datagrid.LayoutData.ToString)
    End Sub

    Private Sub mnu_berichte_einstellungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_berichte_einstellungen.Click
        Dim frm As New frm_Einstellungen
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The context menu items share do_buttonbar_action with the codes 0 to 3 for new, edit, delete
    ''' and preview; the favorite items use 7 and 8.
    ''' </summary>
    Private Sub cm_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_new.Click
        do_buttonbar_action(0)
    End Sub

    Private Sub cm_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_edit.Click
        do_buttonbar_action(1)
    End Sub

    Private Sub cm_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_delete.Click
        do_buttonbar_action(2)
    End Sub

    Private Sub cm_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_preview.Click
        do_buttonbar_action(3)
    End Sub

    ''' <summary>
    ''' One handler serves the eight status items of the main and context menus. The item text,
    ''' compared in lower case, picks status 1 to 4; any other text changes nothing.
    ''' </summary>
    Private Sub mnu_status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_status_1.Click, mnu_status_2.Click, mnu_status_3.Click, mnu_status_4.Click, cm_status_1.Click, cm_status_2.Click, cm_status_3.Click, cm_status_4.Click
        Dim mnu As System.Windows.Forms.MenuItem
        Dim s As String
        mnu = CType(sender, System.Windows.Forms.MenuItem)
        s = LCase(mnu.Text)
        If s = "in bearbeitung" Then
            change_status(1)
        ElseIf s = "fertig zur korrektur" Then
            change_status(2)
        ElseIf s = "freigegeben" Then
            change_status(3)
        ElseIf s = "archiviert" Then
            change_status(4)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the license verifies and the licensed but not valid state does not
    ''' apply. After the license dialog the function ends without a value, so the startup loop
    ''' checks again; a failed verification or QuitLicense closes the program.
    ''' </summary>
    Private Function test_license()
        If Lizenzierung.VerifyLicense = True Then
            Lizenzierung.check_demo()
            If Lizenzierung.licensed And Not Lizenzierung.license_ok Then
                Dim f As New Frm_Lizenzierung
                f.ShowDialog()
                Lizenzierung.check_demo()
                If QuitLicense Then
                    Close_Application()
                End If
            Else
                Return True
            End If
        Else
            Close_Application()
        End If

    End Function

    ''' <summary>
    ''' Starts a new report from the selected row, with the form, doctor or patient as context
    ''' depending on the list. Nothing happens when the grid has no rows.
    ''' </summary>
    Private Sub cm_new_bericht_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_new_bericht.Click
        Dim u_id As Integer
        Dim count As Integer
        Try

            If datagrid.RecordCount > 0 Then
                If Not datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then
                    u_id = datagrid.SelectedItems(0).GetRow.Cells(0).Value
                End If
            Else
                Exit Sub
            End If

            Select Case status
                Case stat.formular
                    WSF.context_id = WSF.f_id
                Case stat.doctor
                    WSC.context_doctor_id = datagrid.SelectedItems(0).GetRow.Cells(0).Value
                Case stat.patient
                    WSC.context_patient_id = datagrid.SelectedItems(0).GetRow.Cells(0).Value
            End Select

            ' The count is taken before the editor runs so extra_refresh can tell whether a row
            ' was added.
            count = datagrid.RecordCount
            Call_Report_Editor(True)
            ' The context IDs are reset after the editor returns so later reports do not inherit
            ' them.
            WSC.context_patient_id = 0
            WSC.context_doctor_id = 0
            WSF.context_id = 0
            extra_refresh(1, u_id, CInt(count))
            datagrid.Select()
        Catch ex As Exception
            MsgBox(WSF.f_id & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Neuer Bericht (Contextmenu) ")
        End Try
    End Sub

    Private Sub cm_als_vorlage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_als_vorlage.Click
        bericht_als_vorlage()
    End Sub

    Private Sub mnu_lizenzierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_lizenzierung.Click
        do_lizenzierung()
    End Sub

    Private Sub mnu_db_sync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_db_sync.Click
        Dim frm As New SP_Schnittstelle
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' After the license dialog the demo state is checked again and the tree rebuilt, so the
    ''' visible entries match the new license state.
    ''' </summary>
    Private Sub do_lizenzierung()
        Dim frm As New Frm_Lizenzierung
        frm.ShowDialog()
        Lizenzierung.check_demo()
        init_treeview()
    End Sub

    ''' <summary>
    ''' Refuses while other users are connected. The shared connection is closed so the backup works
    ''' on a database file with no open connection, and reopened afterwards.
    ''' </summary>
    Private Sub mnu_db_backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_db_backup.Click
        If Test_Multiple_Users() Then
            Exit Sub
        End If

        access_connection.Close()
        DB_Backup_Restore.DB_Backup(Me)
        New_Connection(False)
        Me.Cursor = Cursors.Default
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' A successful restore ends the program without reopening the connection; on failure the old
    ''' connection is opened again.
    ''' </summary>
    Private Sub mnu_db_restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_db_restore.Click
        If Test_Multiple_Users() Then
            Exit Sub
        End If
        access_connection.Close()
        If DB_Backup_Restore.DB_Restore(Me) Then
            Close_Application()
        Else
            New_Connection(False)
        End If
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Saves the grid layout after each mouse release in the grid.
    ''' </summary>
    Private Sub datagrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles datagrid.MouseUp
        save_layout()
    End Sub

    Private Sub cm_add_favorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_add_favorite.Click
        do_buttonbar_action(7)
    End Sub

    Private Sub cm_del_favorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cm_del_favorite.Click
        do_buttonbar_action(8)
    End Sub

    Private Sub Load_Watermark_Image()
        Try
            ' Loads watermark.png as a resource embedded in the assembly, looked up relative to
            ' FrmMain's type.
            Img_Watermark = New Bitmap(Me.GetType, "watermark.png")

        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Watermark Bild laden")
        End Try

    End Sub

End Class
