' Binds the report's text box and check box controls to editing user controls and tree nodes,
' leads the user through them one step at a time, refreshes a preview, and saves the report's
' values to the report table and to T_CROSS. manage_inputdate and manage_checkbox each add a node
' to tv_fields, a UserControl1 to pan_left_middle and an s_field to rpt_fields, keyed by the
' control name. Navigation, preview, validation and saving later look fields up in rpt_fields by
' that name, so node text, user control name and report control name must agree.
' update_report_fields copies user input back into the report controls, and both update_vorschau
' and do_save call it before they render or read the report. Saving calls set_wsc, checks empty
' fields, writes the report row and then the T_CROSS row, and clears the new and dirty flags.
Partial Public Class B_Editor_2
    Inherits System.Windows.Forms.Form

#Region "Controls Management"
    ''' <summary>
    ''' Only the text box bound to the data field "betreff", matched case-insensitively, gets the
    ''' title text; other text boxes are left unchanged. No tree node or s_field is created here,
    ''' and a failed cast is shown with its stack trace in a message box.
    ''' </summary>
    Public Sub manage_database_textbox(ByVal control As Object)
        Try
            Dim c As DataDynamics.ActiveReports.TextBox
            c = CType(control, DataDynamics.ActiveReports.TextBox)
            If LCase(c.DataField.ToString()) = "betreff" Then c.Text = txt_title.Text
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Database Textfeld")
        End Try
    End Sub
    Public Sub manage_inputdate(ByVal control As Object)
        Try
            Dim s As New Text.StringBuilder
            Dim c As DataDynamics.ActiveReports.TextBox
            c = CType(control, DataDynamics.ActiveReports.TextBox)
            ' The tag serves as both the node caption and the source of the step title, so a
            ' missing or blank tag falls back to "TextBox".
            If c.Tag Is Nothing Or Trim(CStr(c.Tag)) = "" Then c.Tag = "TextBox"


            'Einträge für TreeView
            Dim node As New node_ex
            node.Text = c.Name
            node.node_text = c.Tag
            node.node_icon = tree_icon.icon_date
            '---------------------------
            Me.tv_fields.Nodes.Add(node)
            Dim my_count As Integer
            ' GetNodeCount(False) counts only top-level nodes, so count - 1 is the node just
            ' added; after three earlier fields the count is 4 and node 3 gets the tag.
            my_count = Me.tv_fields.GetNodeCount(False)
            Me.tv_fields.Nodes(my_count - 1).Tag = c.Tag

            ' One UserControl1 type serves every field kind; for a date only the date picker is
            ' shown, and the rich text, check box and tree panel are hidden.
            Dim myuc As New UserControl1
            myuc.Name = CStr(c.Name)
            myuc.CheckBox1.Visible = False
            myuc.richtext.Visible = False
            myuc.pan_treeview.Visible = False
            myuc.cmb_input_date.Visible = True
            add_usercontrol(myuc)
            Dim tmprepfield As New s_field
            With tmprepfield
                .s_repfield = control
                .s_usercontrol = myuc
            End With

            ' The title is the part after the first "#GETD#" in the tag; a tag "a#GETD#b" splits
            ' into "a" and "b", giving the title "b".
            Dim tmp = Split(CStr(c.Tag), "#GETD#")
            tmprepfield.s_TITLE = CStr(tmp(1))
            myuc.cmb_input_date.IsNullDate = True
            ' Existing content is loaded only when editing a saved report or using it as a
            ' template; a new report starts with an empty date.
            If neue_bericht = False Or als_vorlage = True Then
                ' The hidden rich text still receives the text, because check_empty_fields and
                ' update_report_fields read richtext for every field.
                myuc.richtext.Text = c.Text
                If IsDate(c.Text) Then
                    ' Only text that is a valid date is loaded; other text leaves the date empty.
                    myuc.cmb_input_date.Value = CDate(c.Text)
                Else
                    myuc.cmb_input_date.IsNullDate = True
                End If
            End If
            ' The key is the control name, which equals the node text set above; select_textbox
            ' and fill_arraylist rely on this match.
            rpt_fields.Add(myuc.Name, tmprepfield)

        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Eingabedatum")
        End Try
    End Sub
    Public Sub manage_checkbox(ByVal control As Object)
        Try
            Dim c As DataDynamics.ActiveReports.CheckBox
            c = CType(control, DataDynamics.ActiveReports.CheckBox)
            c = CType(control, DataDynamics.ActiveReports.CheckBox)
            ' The tag is used unchanged as both node caption and step title, defaulting to
            ' "CheckBox"; caption and checked state are copied from the report control.
            If c.Tag Is Nothing Or Trim(CStr(c.Tag)) = "" Then c.Tag = "CheckBox"

            'Einträge für TreeView
            Dim node As New node_ex
            node.Text = c.Name
            node.node_text = c.Tag
            node.node_icon = tree_icon.icon_checkbox
            '-----------------------
            Me.tv_fields.Nodes.Add(node)
            Dim my_count As Integer
            my_count = Me.tv_fields.GetNodeCount(False)
            Me.tv_fields.Nodes(my_count - 1).Tag = c.Tag
            Dim myuc As New UserControl1
            myuc.Name = c.Name

            myuc.CheckBox1.Visible = True
            myuc.CheckBox1.Text = c.Text
            myuc.richtext.Visible = False
            myuc.pan_treeview.Visible = False
            myuc.cmb_input_date.Visible = False
            myuc.CheckBox1.Checked = c.Checked
            add_usercontrol(myuc)
            Dim tmprepfield As New s_field
            With tmprepfield
                .s_repfield = control
                .s_usercontrol = myuc
                .s_TITLE = c.Tag
            End With
            rpt_fields.Add(myuc.Name, tmprepfield)
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Kontrollkästchen")
        End Try
    End Sub
    ''' <summary>
    ''' Every user control is docked to Fill in the same panel, so which one is visible depends only
    ''' on BringToFront in show_usercontrol and select_textbox. Its splitter and data-change events
    ''' are routed to the form's handlers.
    ''' </summary>
    Public Sub add_usercontrol(ByVal usercontrol As UserControl1)
        usercontrol.Dock = DockStyle.Fill
        Me.pan_left_middle.Controls.Add(usercontrol)
        AddHandler usercontrol.splitter_moved, AddressOf Me.handle_splitter
        AddHandler usercontrol.data_changed, AddressOf Me.handle_data_changed

    End Sub
    Public Sub show_usercontrol(ByVal name As String)
        Dim tmpfield As s_field = CType(rpt_fields(name), s_field)
        Dim ctrl As Control = tmpfield.s_usercontrol
        ctrl.BringToFront()
        ' The label shows the title followed by the arr_beh entry at index s_BEH.
        Me.Label1.Text = tmpfield.s_TITLE + " ( " + arr_beh(tmpfield.s_BEH) + " )"
    End Sub
    ''' <summary>
    ''' Copies input back into the report: text boxes take the rich text, check boxes take the
    ''' checked state, and other control types are skipped. s_repfield is an Object, so text and
    ''' checked are resolved late at run time.
    ''' </summary>
    Public Sub update_report_fields()
        Dim my_field As s_field
        Dim my_type As DataDynamicsType
        For Each tmpfield In rpt_fields
            my_field = CType(tmpfield.value, s_field)
            my_type = db_functions.get_datadynamics_type(my_field.s_repfield)
            Select Case my_type
                Case DataDynamicsType.textbox
                    my_field.s_repfield.text = my_field.s_usercontrol.richtext.text
                Case DataDynamicsType.checkbox
                    my_field.s_repfield.checked = my_field.s_usercontrol.checkbox1.checked
            End Select
        Next
        ' Lets pending window messages run before the caller continues with the updated report.
        Application.DoEvents()
    End Sub
#End Region

#Region "Steuerung der Bedienerführung"
    Public Sub set_previous_field()
        Me.cmd_next.Text = "&Weiter >"
        ' Moves to the previous node only when the selected index differs from current_field;
        ' otherwise the same field is selected again.
        If Me.tv_fields.SelectedNode.Index <> current_field Then
            Me.tv_fields.SelectedNode = Me.tv_fields.SelectedNode.PrevNode
        End If
        select_textbox()
    End Sub
    Public Sub set_next_field()
        If Me.tv_fields.SelectedNode.Index <> current_field Then
            Me.tv_fields.SelectedNode = Me.tv_fields.SelectedNode.NextNode
        End If
        Me.select_textbox()
    End Sub
    Public Sub hide_fertig_panel()
        Dim ctrl As Control
        For Each ctrl In Me.pan_left_middle.Controls
            ctrl.Visible = True
        Next

        ' The panel's Tag acts as a stored visibility flag: it is shown again only when the Tag is
        ' 1.
        If Me.pan_tv_ctrls.Tag = 1 Then Me.pan_tv_ctrls.Visible = True Else Me.pan_tv_ctrls.Visible = False
        Me.pan_fertig.Visible = False
        Me.btn_text_korrektur.Visible = True
        Me.btn_show_fields.Visible = True
        Me.lbl_title.Visible = True
    End Sub
    ''' <summary>
    ''' The reverse of hide_fertig_panel: hides every user control and the navigation controls and
    ''' fills the area with pan_fertig.
    ''' </summary>
    Public Sub show_fertig_panel()
        Dim ctrl As Control
        For Each ctrl In Me.pan_left_middle.Controls
            ctrl.Visible = False
        Next
        Me.pan_tv_ctrls.Visible = False
        Me.pan_fertig.Visible = True
        Me.pan_fertig.Dock = DockStyle.Fill
        Me.btn_text_korrektur.Visible = False
        Me.btn_show_fields.Visible = False
        Me.lbl_title.Visible = False

    End Sub
    Public Sub select_textbox()
        Try
            ' The control being left loses its tab stop, so only the current field's control takes
            ' part in Tab navigation.
            If Not Me.current_usercontrol Is Nothing Then
                Me.current_usercontrol.TabStop = False
            End If
            Dim my_fields As s_field = CType(rpt_fields(Me.tv_fields.SelectedNode.Text), s_field)
            Me.current_usercontrol = CType(my_fields.s_usercontrol, UserControl1)
            Me.current_arcontrol = CType(my_fields.s_repfield, DataDynamics.ActiveReports.ARControl)
            Me.lbl_title.Text = my_fields.s_TITLE
            ' The step number is one-based: the node at index 2 of 5 gives "Schritt 3 von 5".
            Me.Text = Me.form_title + " - Schritt " & Me.tv_fields.SelectedNode.Index + 1 & " von " & Me.tv_fields.Nodes.Count
            ' tv_ctrls is selected by the same index, so its nodes must stay in the same order as
            ' tv_fields.
            Me.tv_ctrls.SelectedNode = Me.tv_ctrls.Nodes(Me.tv_fields.SelectedNode.Index)
            ' Must run after current_arcontrol is set above, since the preview marks and scrolls
            ' to that control.
            update_vorschau()
            Me.current_usercontrol.TabStop = True
            Me.current_usercontrol.richtext.TabStop = True
            Me.current_usercontrol.richtext.TabIndex = 1
            Me.current_usercontrol.BringToFront()
            Me.current_usercontrol.richtext.Select()
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Kontrollmarkierung")
        End Try
    End Sub
    Public Sub select_current_control()
        If Not Me.current_usercontrol Is Nothing Then
            Me.current_usercontrol.richtext.Select()
        End If
    End Sub
#End Region

#Region "Save and Check data"
    ''' <summary>
    ''' Returns True when the caller may go on. A new, non-template report with status -1 needs no
    ''' prompt. Cancel, or a failed save, leaves the result at Nothing, which the closing handler
    ''' reads as False and so cancels the close.
    ''' </summary>
    Public Function ask_save()
        If Me.neue_bericht = True And Me.als_vorlage = False And Me.status = -1 Then
            Return True
        End If
        Dim my_eingabe As String
        Dim antwort As Windows.Forms.DialogResult
        my_eingabe = "Wollen Sie die vorgenommenen Änderungen speichern ?"
        antwort = MsgBox(my_eingabe, Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel)
        Select Case antwort
            Case Windows.Forms.DialogResult.Yes
                initialize()
                If Me.neue_bericht = True Then
                    ' For a new report the status chosen in pan_fertig is copied into WSS.WSC,
                    ' except when it is used as a template, so that do_save writes it to T_CROSS.
                    If Me.als_vorlage = False Then WSS.WSC.status = Me.pan_fertig.temp_status
                    If Me.do_save(True) = False Then Exit Function
                    Return True
                Else
                    If Me.do_save(False) = False Then Exit Function
                    Return True
                End If
            Case Windows.Forms.DialogResult.No
                Return True
            Case Else
                Exit Function
        End Select
    End Function
    Public Function do_fertigstellen()
        ' The status is set before saving so that it goes into the T_CROSS row; fertigstellen runs
        ' only after a successful save.
        WSS.WSC.status = Me.pan_fertig.temp_status
        If Me.do_save(Me.neue_bericht) = True Then
            Me.pan_fertig.fertigstellen()
            Return True
        Else
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Returns True only after both the report row and the T_CROSS row are written; an early exit
    ''' or an exception leaves the Boolean default False.
    ''' </summary>
    Public Function do_save(ByVal NEU As Boolean) As Boolean
        Try
            set_wsc()
            Dim my_return As Integer
            Dim my_values As New Collections.ArrayList
            ' 1 means an optional field is empty and the user may still save; 2 means a required
            ' field is empty, and the save stops.
            my_return = check_empty_fields()
            Select Case my_return
                Case 1
                    If MsgBox("Eins oder mehrere optionale Felder sind Leer." + vbCr + "Möchten Sie trotzdem speichern ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Achtung") = MsgBoxResult.No Then Exit Function
                Case 2
                    MsgBox("Bitte füllen Sie alle erforderlichen Felder aus.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Inhalt speichern")
                    Exit Function
            End Select
            ' The report controls must be updated before fill_arraylist reads their values.
            update_report_fields()
            my_values.Clear()
            If NEU = True Then
                fill_arraylist(my_values, True)
                db_functions.AddNew_Generic_Record(Me.rpt_table, my_values, False)
                ' The new row's BID is read back as the largest BID stored for the current user.
                WSS.WSC.BID = CInt(db_functions.one_shot_query("select max(BID) from " & rpt_table & " where UID = " & CStr(WSS.WSC.benutzer_id), False))
            Else
                ' An existing report without a BID has no report row yet, so it is inserted like a
                ' new one.
                If WSS.WSC.BID = 0 Then
                    fill_arraylist(my_values, True)
                    db_functions.AddNew_Generic_Record(Me.rpt_table, my_values, False)
                    WSS.WSC.BID = CInt(db_functions.one_shot_query("select max(BID) from " & rpt_table & " where UID = " & CStr(WSS.WSC.benutzer_id), False))
                Else
                    fill_arraylist(my_values, False)
                    db_functions.Update_Berichte(Me.rpt_table, my_values, WSS.WSC.BID)
                End If

            End If

            my_values.Clear()
            ' Values are positional, so their order must match the T_CROSS columns; only a new row
            ' gets a fresh ID at the front.
            If NEU Then
                Dim tmp_id As Long
                tmp_id = db_functions.get_new_id("select MAX(ID) from T_CROSS")
                my_values.Add(tmp_id)
            End If
            my_values.Add(WSS.WSC.title)
            ' An empty date is stored as DBNull rather than as an empty string.
            If WSS.WSC.datum <> "" Then
                my_values.Add(WSS.WSC.datum)
            Else
                my_values.Add(DBNull.Value)
            End If
            my_values.Add(WSS.WSC.status)
            my_values.Add(WSS.WSC.author_id)
            my_values.Add(WSS.WSC.fach_id)
            my_values.Add(WSS.WSC.patient_id)
            my_values.Add(WSS.WSC.doctor_id)
            my_values.Add(WSS.WSC.f_id)
            my_values.Add(WSS.WSC.freidatum)
            my_values.Add(WSS.WSC.BID)
            my_values.Add(WSS.WSC.benutzer_id)
            my_values.Add(WSS.WSC.betreff)

            If NEU = True Then
                db_functions.AddNew_Generic_Record("T_CROSS", my_values, False)
                WSS.WSC.created = True
                ' CR_ID is read back as the largest T_CROSS ID of this author and is used by later
                ' updates.
                WSS.WSC.CR_ID = CInt(db_functions.one_shot_query("select max(ID) from T_CROSS where author_id = " & CStr(WSS.WSC.author_id), False))
            Else
                db_functions.Update_Report("T_CROSS", my_values, WSS.WSC.CR_ID)
            End If
            If neue_bericht Then WSS.WSC.created = True

            ' Clearing the flag makes the next save update the rows instead of inserting them.
            neue_bericht = False
            rpt.IsDirty = False
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Bericht speichern")
        End Try
    End Function

    ''' <summary>
    ''' Emptiness is judged only by each field's rich text. The first empty required field (s_BEH 2)
    ''' returns 2 at once. An empty optional field (s_BEH 1) sets 1 but the loop goes on, so empty
    ''' fields with s_BEH 1 and then 2 give 2; with no empty required or optional field the result
    ''' stays 0.
    ''' </summary>
    Public Function check_empty_fields() As Integer
        Dim my_field As s_field
        Dim my_userctrl As UserControl1
        For Each tmpfield In rpt_fields
            my_field = CType(tmpfield.value, s_field)
            my_userctrl = CType(my_field.s_usercontrol, UserControl1)
            If my_userctrl.richtext.Text = "" Then
                If my_field.s_BEH = 2 Then
                    Return 2
                ElseIf my_field.s_BEH = 1 Then
                    check_empty_fields = 1
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Builds the positional value list: the new BID when new_record is set, then the user id and
    ''' title, then one value per unbound text box and per check box in section order. This order
    ''' must match the columns expected by the database calls in do_save.
    ''' </summary>
    Public Sub fill_arraylist(ByVal arr As Collections.ArrayList, Optional ByVal new_record As Boolean = False)
        Dim repfield As Object
        Dim my_field As s_field
        Dim my_type As DataDynamicsType
        Dim new_id As Long
        Dim sqlstring As String
        Dim tmpstring As String
        If new_record = True Then
            sqlstring = "SELECT Max(BID) FROM " & Me.rpt_table
            tmpstring = db_functions.one_shot_query(sqlstring, False)
            new_id = db_functions.get_new_id(sqlstring)
            arr.Add(new_id)
        End If
        arr.Add(WSS.WSC.benutzer_id)
        arr.Add(WSS.WSC.title)

        For Each curSection In Me.rpt.Sections
            For Each control In curSection.controls
                my_type = db_functions.get_datadynamics_type(control)
                Select Case my_type
                    Case DataDynamicsType.textbox
                        ' Text boxes bound to a data field are skipped; an unbound one whose tag
                        ' starts with "_" contributes DBNull and keeps its position in the list.
                        If control.datafield = "" Then
                            If Mid(CStr(control.tag), 1, 1) = "_" Then
                                arr.Add(DBNull.Value)
                            Else
                                ' The value is taken from the report control, which
                                ' update_report_fields has just refreshed from the user control.
                                my_field = CType(rpt_fields(control.name), s_field)
                                repfield = my_field.s_repfield
                                arr.Add(repfield.text)
                            End If
                        End If
                    Case DataDynamicsType.checkbox
                        my_field = CType(rpt_fields(control.name), s_field)
                        repfield = my_field.s_repfield
                        arr.Add(repfield.checked)
                End Select
            Next
        Next

    End Sub
    ''' <summary>
    ''' Spell-checks the selected field's rich text and replaces it only when a non-empty result
    ''' comes back. The closing message appears only if WSS.spellcheck is still True afterwards.
    ''' abbrechen always runs in the Finally, and any failure, including setup, is reported with a
    ''' hint to check the installation.
    ''' </summary>
    Public Sub text_korrektur()
        Try
            Dim my_field As s_field = CType(rpt_fields(Me.tv_fields.SelectedNode.Text), s_field)
            Dim my_ctrl As UserControl1 = CType(my_field.s_usercontrol, UserControl1)
            Dim mySSclass As New clsSpellMe
            Dim myhtml As String
            mySSclass.InitializeMe()
            Try
                WSS.spellcheck = True
                myhtml = mySSclass.SpellMe(my_ctrl.richtext.Text)
                If Not myhtml = "" Then my_ctrl.richtext.Text = myhtml
                If WSS.spellcheck Then MsgBox("Korrektur beendet", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
            Finally
                mySSclass.abbrechen()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCr & ex.StackTrace & vbCr & "Bitte überprufen Sie die MS Word-Installation", "Rechtschreibprüfung (Text Korrektur)", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "FachBereit"
    ''' <summary>
    ''' A saved report's fach_id takes precedence. Otherwise the semicolon-separated UserData is
    ''' used: "3;7;9" has an upper bound of 2 and opens the selection dialog, while "5" or "5;" has
    ''' an upper bound of 0 or 1 and takes the first entry directly. If the dialog leaves fachbereit
    ''' at 0, the form closes.
    ''' </summary>
    Public Sub select_fachbereit()
        'Bei Bearbeitung eines Berichtes sofort anzeigen
        If WSS.WSC.fach_id > 0 Then Me.fachbereit = WSS.WSC.fach_id
        'Sollte fachbereit noch nicht ausgewählt worden sein
        If Me.fachbereit = 0 Then
            If Me.rpt.UserData <> "" Then
                Dim auswahl As String
                auswahl = CStr(Me.rpt.UserData)

                Dim tmp = Split(auswahl, ";")
                'Wenn mehrere Fachbereiche gefunden wurden
                If UBound(tmp) > 1 Then
                    Dim fach_quest As New fach_question
                    fach_quest.caller = Me
                    fach_quest.userdata = CStr(Me.rpt.UserData)
                    fach_quest.ShowDialog()
                    If Me.fachbereit = 0 Then
                        Me.Close()
                        Exit Sub
                    End If
                Else
                    'Wenn nur ein Fachbereit übermittel wurde
                    Me.fachbereit = CInt(tmp(0))
                End If

            End If
        End If


        ' Once a value is known, it is stored in WSS.WSC and its title is loaded from
        ' t_fachbereit.
        If Not Me.fachbereit = 0 Then
            WSS.WSC.fach_id = Me.fachbereit
            Dim my_sql As String
            my_sql = "select title from t_fachbereit where id = " & CStr(Me.fachbereit)
            Me.rpt_fach_desc = db_functions.one_shot_query(my_sql, False)

        End If
    End Sub
#End Region

#Region "Pan_Preview"
    ''' <summary>
    ''' Redraws the preview with the current input. The current control is marked, the report is
    ''' rendered, the view moves to the page containing that control, and the mark is removed again.
    ''' Layout is suspended so the panel is not redrawn at each step.
    ''' </summary>
    Public Sub update_vorschau()
        Try
            Me.Pan_preview.SuspendLayout()
            Me.Pan_preview.Viewer1.SuspendLayout()
            update_report_fields()
            Me.Pan_preview.draw_rect(Me.current_arcontrol)
            Me.Pan_preview.rpt = Me.rpt
            Me.Pan_preview.show_berichte_from_editor()

            'Set Bookmarks
            Dim i As Integer
            ' One bookmark is added per page in page order, so bookmark index i refers to page i
            ' below.
            For i = 0 To Me.Pan_preview.Viewer1.Document.Pages.Count - 1
                Me.Pan_preview.Viewer1.Document.Pages(i).AddBookmark("Pagina" + (i + 1).ToString, 8)
            Next
            If Not current_arcontrol Is Nothing Then
                Dim page As Integer
                If Me.Pan_preview.Viewer1.Document.Find(Me.current_arcontrol.Name, page) Then
                    ' Find gives a zero-based page index while CurrentPage is one-based, so page +
                    ' 1 is compared; the view moves only when the page actually differs.
                    If Not page + 1 = Me.Pan_preview.Viewer1.ReportViewer.CurrentPage Then
                        Me.Pan_preview.Viewer1.ReportViewer.MoveToBookmark(Me.Pan_preview.Viewer1.Document.Bookmarks(page))
                    End If
                End If
            End If
            Me.Pan_preview.remove_rect(Me.current_arcontrol)
            Me.Pan_preview.Viewer1.ResumeLayout()
            Me.Pan_preview.ResumeLayout()
            Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Fehler: Update Vorschau")
        End Try
    End Sub
    Private Sub test()
        Dim ar_sec As DataDynamics.ActiveReports.Section
        ar_sec = CType(Me.current_arcontrol.Parent, DataDynamics.ActiveReports.Section)

        Dim rpt As DataDynamics.ActiveReports.Document.Document
        rpt = Me.Pan_preview.Viewer1.Document

        rpt.Find("aaa", 0)

    End Sub
#End Region

#Region "Stammdaten"
    ''' <summary>
    ''' Opens the selection dialog for patients or doctors and refreshes the preview afterwards, so
    ''' that any selection is shown.
    ''' </summary>
    Public Sub stammdaten_select(ByVal patient As Boolean)
        Dim my_select As New frm_select
        If patient = True Then
            my_select.table = "T_PATIENTS"
        Else
            my_select.table = "T_DOCTORS"
        End If
        my_select.ShowDialog()
        Me.update_vorschau()
    End Sub
#End Region

#Region "Event Handles"
    ''' <summary>
    ''' force_close skips the prompt. Otherwise the prompt appears only when the form or pan_fertig
    ''' reports changed data, and the close is cancelled unless ask_save returns True.
    ''' </summary>
    Public Sub B_Editor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If force_close = False Then
            If (data_changed = True) Or (Me.pan_fertig.data_changed = True) Then
                If Not ask_save() Then e.Cancel = True
            End If
        End If

    End Sub
#End Region
End Class
