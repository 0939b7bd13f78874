' Drives a two-page wizard for creating or continuing a report. On the first page the user picks a
' form, department, patient, doctor, author and date; choosing a form loads its ActiveReport and
' decides which of the other combos are enabled. When the user goes on, do_show_editor validates
' the choices and copies them into the shared WSS.WSC/WSS.WSF state. On the first pass it builds
' one editor entry per report textbox or checkbox through init and load_rpt_fields. do_weiter,
' do_zurück and do_next_field then step through those fields by current_field, with status telling
' which page is showing, until the finish step closes the form.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Text
Imports System.Management
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports System.Runtime.InteropServices
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc
Imports DD = DataDynamics

#End Region

Partial Public Class B_Editor_2
    Inherits System.Windows.Forms.Form


#Region " Properties "


#End Region


#Region " Anzeigen "


#End Region

#Region " wird aufgerufen "


#End Region

#Region " Menu & Toolbar Button clicked "


#End Region

#Region " Events "

#Region " Combos & Textfelder "

#End Region

#Region " Windows Events "

#End Region

#End Region

#Region " Methods "


    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Private Sub cmb_formular_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_formular.ValueChanged
        'versteckte felder initialisieren
        Dim f_id As Integer
        Dim qry, fach_ids As String
        Dim vorwahl_fach_id As Integer

        Try

            ' A new report object is built for every selection, replacing the previous one.
            ' rpt_table is derived from the id, e.g. form 7 gives "BERICHT_7", and init and
            ' manage_textbox later query by that name.
            rpt = New ActiveReport()
            f_id = cmb_formular.Value
            rpt_table = "BERICHT_" & f_id
            'Render the report as the content of the form
            db_functions.load_formular_from_DB(f_id, rpt)

            ' Both combos are disabled first, so they stay disabled unless the loaded report asks
            ' for them. do_show_editor only requires a patient when the combo is enabled.
            cmb_patient.Enabled = False
            cmb_doctor.Enabled = False

            'doktor patient abfüllen, falls erforderlich
            '-----------------------------------------------------------
            If WSS.rpt_has_patient(rpt) Then
                cmb_patient.Enabled = True
                btn_new_patient.Enabled = True
                btn_list_patient.Enabled = True

                'bei kontextpatienten automatisch wählen
                If WSS.WSC.context_patient_id = 0 Then
                    ' The patient list is filled and its first row preselected only when there is
                    ' no context patient; otherwise the combo is left untouched.
                    fill_patient_combo(True)
                End If
            Else
                btn_new_patient.Enabled = False
                btn_list_patient.Enabled = False
                ' Clearing both the text and the shared id keeps a patient chosen for an earlier
                ' form from being carried into a form that has no patient.
                cmb_patient.Text = ""
                WSS.WSC.patient_id = 0
            End If

            If WSS.rpt_has_doctor(rpt) Then
                cmb_doctor.Enabled = True
                btn_new_doctor.Enabled = True
                btn_list_doctor.Enabled = True

                'bei kontextdoktor automatisch wählen
                If WSS.WSC.context_doctor_id = 0 Then
                    fill_doctor_combo(True)
                End If
            Else
                btn_new_doctor.Enabled = False
                btn_list_doctor.Enabled = False
                cmb_doctor.Text = ""
                ' Same reset for the doctor, so WSC.doctor_id is 0 for forms without a doctor.
                WSS.WSC.doctor_id = 0
            End If
            '------------------------------------------------------------------

            fach_ids = rpt.UserData
            If fach_ids <> "" Then
                fach_ids = Replace(fach_ids, ";", ",")
            Else
                fach_ids = "-1"
            End If

            ' Lists only the departments that have field definitions for this form's table, sorted
            ' by title. ID 1 is excluded here; manage_textbox treats fach_id 1 as applying to
            ' every department.
            qry = "SELECT DISTINCT T_FACHBEREIT.ID, T_FACHBEREIT.title, T_FACHBEREIT.title as DisplayMember FROM T_FACHBEREIT INNER JOIN T_FIELDEF ON T_FACHBEREIT.ID = T_FIELDEF.fach_id where T_FIELDEF.rep_table = " _
            & "'" & "BERICHT_" & cmb_formular.Value & "'" & " AND T_FACHBEREIT.ID > 1 order by t_fachbereit.title "

            list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, qry, cmb_fachbereich)
            If cmb_fachbereich.DropDownList.RecordCount > 0 Then
                cmb_fachbereich.Enabled = True
                'First Row ist default fachbereich !
                vorwahl_fach_id = db_functions.one_shot_query(qry, False)
                cmb_fachbereich.Value = vorwahl_fach_id
            Else
                ' With no matching department the id is reset to 0 and the combo disabled, which
                ' makes do_show_editor skip the department check.
                WSS.WSC.fach_id = 0
                cmb_fachbereich.Text = ""
                cmb_fachbereich.Enabled = False
            End If

        Catch ex As Exception
            ' On any error the message and stack trace are shown. Whatever was already enabled or
            ' filled before the failure stays as it is.
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Fachbereich laden")
        End Try

    End Sub

    Private Sub cmb_autor_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_autor.ValueChanged
        ' The author label mirrors the combo, the user label always shows the logged-in user, and
        ' the change flag is raised.
        lbl_autor.Text = cmb_autor.Text
        lbl_benutzer.Text = WSS.BEN.name

        data_changed = True
    End Sub

    Private Sub cmb_date_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_date.ValueChanged
        ' Shows the date as two-digit day, two-digit month and four-digit year, separated by dots.
        lbl_date.Text = Format(cmb_date.Value, "dd.MM.yyyy")
        data_changed = True
    End Sub

    Private Sub cmb_patient_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_patient.ValueChanged
        lbl_patient.Text = cmb_patient.Text
        data_changed = True
    End Sub

    Private Sub cmb_doctor_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_doctor.ValueChanged
        lbl_doctor.Text = cmb_doctor.Text
        data_changed = True
    End Sub

    ''' <summary>
    ''' These write-only setters let other code set the header labels directly, without touching the
    ''' combos and without raising data_changed.
    ''' </summary>
    Public WriteOnly Property doctor_text() As Object
        Set(ByVal value As Object)
            lbl_doctor.Text = value
        End Set
    End Property

    Public WriteOnly Property patient_text() As Object
        Set(ByVal value As Object)
            lbl_patient.Text = value
        End Set
    End Property

    Public WriteOnly Property date_text() As Object
        Set(ByVal value As Object)
            lbl_date.Text = value
        End Set
    End Property

    Public WriteOnly Property autor_text() As Object
        Set(ByVal value As Object)
            lbl_autor.Text = value
        End Set
    End Property

    Public WriteOnly Property benutzer_text() As Object
        Set(ByVal value As Object)
            lbl_benutzer.Text = value
        End Set
    End Property


    '-----------------------------------------------------------------------------
    Public Sub fill_formular_combo()
        ' tp stays empty unless favourites mode is confirmed, so the string concatenations below
        ' add nothing in normal mode.
        Dim qry, tp As String
        Dim vorwahl_form_id As Integer

        ' Favourites mode only filters when at least one active form is a favourite. Otherwise the
        ' checkbox is cleared and the full list is used.
        If check_favoriten.Checked Then
            qry = "select F_ID from t_formular where aktiv > 0 and favoriten = true"
            vorwahl_form_id = db_functions.one_shot_query(qry, False)
            If vorwahl_form_id > 0 Then
                tp = " AND T_FORMULAR.FAVORITEN = true "
            Else
                check_favoriten.Checked = False
            End If
        End If
        '-------------------------------------------------------------------

        If neue_bericht Then
            'bei Neuen berichten auch mehrsprachig suchen !
            qry = "Select F_ID, title , title as DisplayMember from t_formular where Aktiv > 0 " & tp & " order by title"

            ' wenn im kontextmodus kann das formular sprachliche variante sein !
            If WSS.WSC.context_patient_id > 0 Then
                ' In context mode only forms that have a patient are offered. If both context ids
                ' are set, the doctor query below replaces this one, so only HAS_DOCTOR filters.
                qry = "Select F_ID, title , title as DisplayMember from t_formular where Aktiv > 0 AND HAS_PATIENT = true " & tp & " order by title"
            End If
            If WSS.WSC.context_doctor_id > 0 Then
                qry = "Select F_ID, title , title as DisplayMember from t_formular where Aktiv > 0 AND HAS_DOCTOR = true " & tp & " order by title"
            End If

        Else
            'bei bestehenden berichten geht es weiter mit dem gleichen f_id (mehrsprachig)
            qry = "Select F_ID, title , title as DisplayMember from t_formular where F_ID = " & WSS.WSF.f_id
        End If

        ' For an existing report the list holds just its own form, so the user can't switch forms.
        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, qry, cmb_formular)

        ' Preselection for a new report is the context form when WSF.context_id is set, otherwise
        ' the first active form by title. That query ignores the context and favourites filters
        ' used for the list. An existing report reselects WSC.f_id.
        If Not check_favoriten.Checked Then
            If neue_bericht Then
                vorwahl_form_id = db_functions.one_shot_query("select F_ID from t_formular  where Aktiv > 0 order by title", False)
                If WSS.WSF.context_id > 0 Then
                    cmb_formular.Value = WSS.WSF.context_id
                Else
                    cmb_formular.Value = vorwahl_form_id
                End If
            Else
                cmb_formular.Value = WSS.WSC.f_id
            End If
        Else
            ' favoriten Modus: wählt erstes Element
            vorwahl_form_id = db_functions.one_shot_query("select F_ID from t_formular  where Aktiv > 0 and favoriten = true order by title", False)
            ' In favourites mode the first favourite by title is chosen. If none exists,
            ' favourites mode is switched off, though the list keeps the favourites filter from
            ' this run.
            If vorwahl_form_id > 0 Then
                cmb_formular.Value = vorwahl_form_id
            Else
                check_favoriten.Checked = False
            End If
        End If

    End Sub


    '------------------------------------------------------------------------------

    Public Sub fill_patient_combo(Optional ByVal movefirst As Boolean = False)
        Dim qry As String
        Dim first_retvalue As Integer

        ' Only active patients with ID above 1 are listed. DisplayMember joins surname and first
        ' name with a comma.
        qry = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_patients where ID > 1 AND aktiv = 1 order by name"

        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, qry, cmb_patient)
        ' Captions are set after filling, on the first two dropdown columns.
        cmb_patient.DropDownList.Columns(0).Caption = "Name"
        cmb_patient.DropDownList.Columns(1).Caption = "Vorname"

        If movefirst Then
            ' With movefirst the query runs again and its first ID is assigned. Changing Value
            ' raises cmb_patient_ValueChanged, which updates the label and sets data_changed.
            first_retvalue = db_functions.one_shot_query(qry, False)
            cmb_patient.Value = first_retvalue
        End If
    End Sub

    Public Sub fill_doctor_combo(Optional ByVal movefirst As Boolean = False)
        Dim qry As String
        Dim first_retvalue As Integer

        ' Same pattern as fill_patient_combo, against t_doctors.
        qry = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_doctors where ID > 1 AND aktiv = 1 order by name"

        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, qry, cmb_doctor)
        cmb_doctor.DropDownList.Columns(0).Caption = "Name"
        cmb_doctor.DropDownList.Columns(1).Caption = "Vorname"

        If movefirst Then
            first_retvalue = db_functions.one_shot_query(qry, False)
            cmb_doctor.Value = first_retvalue
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' weiter clicked
    '-------------------------------------------------------------------------------
    Public Sub do_weiter()

        ' status is 0 on the selection page and 1 on the editor page, as set by shift_panels. On
        ' the selection page the preview is refreshed only when do_show_editor passes validation
        ' and returns True.
        If status > 0 Then
            do_next_field()
        Else
            If do_show_editor() Then update_vorschau()
        End If

    End Sub

    Public Sub do_zurück()

        ' While the finish step is showing, current_field still points at the last field, because
        ' do_next_field does not advance past it. Back therefore returns to that field without
        ' decrementing. Example: in the editor with current_field 1, it becomes 0 and the editor
        ' stays. With current_field 0, it becomes -1, is reset to 0 and the selection page is
        ' shown.
        If cmd_next.Text <> "&Fertigstellen" Then current_field -= 1
        If current_field >= 0 And num_of_fields > 0 Then
            hide_fertig_panel()
            set_previous_field()
        Else
            current_field = 0
            shift_panels(0)
            ' With no fields the button goes back to Weiter. do_show_editor sets Fertigstellen
            ' again when the editor is reopened.
            If num_of_fields = 0 Then
                cmd_next.Text = "&Weiter >"
            End If
        End If

    End Sub

    Public Sub do_next_field()

        ' The button caption marks the finish step. If do_fertigstellen succeeds, the form is
        ' flagged as a favourite, force_close is set and the window closes. On failure the form
        ' stays open at the finish step.
        If cmd_next.Text = "&Fertigstellen" Then
            If do_fertigstellen() Then
                Dim qry As String
                qry = "update t_formular set favoriten = true " _
                        & "where f_id = " & WSS.WSF.f_id
                db_functions.sql_cmd(qry, False)
                force_close = True
                Me.Close()
            End If
            Exit Sub
        End If
        If num_of_fields = 0 Then Exit Sub
        ' Example with 3 fields (indices 0 to 2): at 0 and 1 the editor moves to the next field.
        ' At 2 the finish panel and preview are shown and the caption changes, so the next press
        ' finishes.
        If current_field < num_of_fields - 1 Then
            current_field += 1
            set_next_field()
        Else
            show_fertig_panel()
            update_vorschau()
            cmd_next.Text = "&Fertigstellen"
        End If

    End Sub


    '-------------------------------------------------------------------------------
    ' editor anzeigen
    '-------------------------------------------------------------------------------

    Public Sub set_wsc()

        ' Copies every combo selection into the shared state read by the rest of the editor. The
        ' title is the patient text, or the subject text when there is no patient.
        WSS.WSF.f_id = cmb_formular.Value
        WSS.WSC.f_id = WSS.WSF.f_id

        WSS.WSC.betreff = txt_title.Text
        'title bleibt immer ein eindeutiger text
        WSS.WSC.title = cmb_patient.Text
        If WSS.WSC.title = "" Then WSS.WSC.title = WSS.WSC.betreff

        WSS.WSC.datum = cmb_date.Text
        WSS.WSC.fach_id = cmb_fachbereich.Value
        WSS.WSC.patient_id = cmb_patient.Value
        WSS.WSC.doctor_id = cmb_doctor.Value
        WSS.WSC.author_id = cmb_autor.Value
        WSS.WSC.benutzer_id = WSS.BEN.ID

        'status auf "in Bearbeitung setzen"
        If WSS.WSC.status = 0 Then
            WSS.WSC.status = 1
        End If

    End Sub

    Private Function do_show_editor() As Boolean

        ' set_wsc runs first so the checks below read the current combo values. Each Exit Function
        ' returns the default False, so do_weiter skips the preview refresh.
        set_wsc()

        '-------------------------------------------------------------------
        If WSS.WSF.f_id = 0 Then
            MsgBox("Bitte wählen Sie ein Formular", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' Only enabled combos are required. A disabled department combo means the form has no
        ' departments, and a disabled patient combo means the form has no patient.
        If cmb_fachbereich.Enabled Then
            If WSS.WSC.fach_id = 0 Then
                MsgBox("Bitte wählen Sie ein Fachbereich", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        End If

        If cmb_patient.Enabled Then
            If WSS.WSC.patient_id = 0 Then
                MsgBox("Bitte wählen Sie ein Patient", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        End If

        'Doktor muss nicht extra geprüft werden, da ein leerer Doctor mit
        'ID 0 erzeugt wird
        If cmb_doctor.Enabled Then
            WSS.WSC.doctor_id = cmb_doctor.Value
        End If


        'Betreff von combo nehmen, wenn zuvor dort schon etwas steht
        If cmb_patient.Text <> "" Then
            WSS.WSC.title = cmb_patient.Text
        Else
            WSS.WSC.title = txt_title.Text
        End If

        If WSS.WSC.title = "" Then
            MsgBox("Bitte geben Sie ein Betreff ein", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        WSS.WSC.datum = cmb_date.Text

        ' The form and the department are locked from here on, because the editor fields and text
        ' modules are loaded for exactly this form and department.
        cmb_formular.Enabled = False
        cmb_fachbereich.Enabled = False

        '------------------------------------------------------------------------------------
        If initialized Then
            update_vorschau()
        Else
            WSS.WSC.created = False

            'ein temporärer neuer bericht file
            Dim txb_filename As String = "New Berichte"
            initialize()
        End If
        '------------------------------------------------------------------------------------

        If num_of_fields = 0 Then
            cmd_next.Text = "&Fertigstellen"
        End If

        shift_panels(1)
        select_current_control()

        Return True

    End Function

    ''' <summary>
    ''' Any positive v shows the editor page and sets status 1. Zero or negative shows the selection
    ''' page and sets status 0. Fullscreen and Back are enabled only on the editor page.
    ''' </summary>
    Public Sub shift_panels(ByVal v As Integer)

        If v > 0 Then
            status = 1
            pan_space.Visible = False

            MyPanel1.Enabled = False
            MyPanel2.Enabled = True

            MyPanel1.SendToBack()
            MyPanel2.BringToFront()

            btn_fullscreen.Enabled = True
            cmd_zurück.Enabled = True
        Else
            pan_space.Visible = True

            status = 0
            MyPanel1.Enabled = True
            MyPanel2.Enabled = False

            MyPanel1.BringToFront()
            MyPanel2.SendToBack()

            btn_fullscreen.Enabled = False
            cmd_zurück.Enabled = False
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' felder hinzufügen
    '-----------------------------------------------------------------------------
    Public Sub initialize()
        ' The initialized guard makes the field building run only once per form instance. The
        ' report's dirty flag is cleared after loading so later loads are not blocked.
        If Not initialized Then
            WSS.WSC.benutzer_id = WSS.BEN.ID
            init()

            'so we can load new data again into the editor
            rpt.IsDirty = False


            'UserControl aus Datenbank aktualisieren
            Pan_preview.init()
            initialized = True
        End If

    End Sub
    Public Sub init()

        'Bei Multilingualem Bericht Standard-Titel anzeigen
        'z.B. gewählter Patient
        Me.lbl_title.Text = ""

        ' The order matters. The connection string is patched and stored values are loaded into
        ' the report before load_rpt_fields, because manage_textbox copies each report textbox's
        ' text into its editor.
        set_dock_controls()

        'hier schon report anpassen, da daten from db vorrang haben
        patch_oledb(rpt)


        ' we have to fix the DataSource first .. 
        db_functions.load_rpt_values_from_database(rpt_table, WSS.WSC, rpt)


        'Berichtfelder lesen ->
        load_rpt_fields()

        'steuerungselemente anzeigen
        'für jedes steuerelement einen eintrag machen


        'treeview aktualisierung
        For Each node As node_ex In tv_fields.Nodes
            ' Mirrors each field node into tv_ctrls with the "#GETD#" date-input marker stripped
            ' from the label, keeping its icon.
            tv_ctrls.Nodes.Add(Replace(node.node_text, "#GETD#", ""))
            tv_ctrls.Nodes(tv_ctrls.Nodes.Count - 1).ImageIndex = node.node_icon
            tv_ctrls.Nodes(tv_ctrls.Nodes.Count - 1).SelectedImageIndex = node.node_icon
        Next

        ' With fields the editor starts at index 0. Without fields it opens the finish panel
        ' directly and refreshes the preview.
        If tv_fields.Nodes.Count > 0 Then
            num_of_fields = tv_fields.Nodes.Count
            current_field = 0

            tv_fields.SelectedNode = tv_fields.Nodes(0)
            select_textbox()

        Else
            mnu_previous_field.Enabled = False
            cmd_next.Text = "&Fertigstellen"
            show_fertig_panel()
            cmd_next.Tag = 1
            mnu_text_korrektur.Enabled = False

            ' außerdem vorschau regenerieren, da viel datenarbeit in
            ' navigate-fkt stattfindet, die hier irrelevant ist.....
            update_vorschau()
        End If

        ' A single-field report gets the same Tag value of 1 as a report without fields.
        If tv_fields.Nodes.Count = 1 Then cmd_next.Tag = 1

        Splitter1.SplitPosition = SplitterPosition
        pan_left_middle.Controls.Add(Me.pan_fertig)
        pan_fertig.rpt = rpt 'fuer vorschau
        ' Pending window messages are handled before the current field's editor is brought forward
        ' and its rich text focused.
        System.Windows.Forms.Application.DoEvents()
        If Not current_usercontrol Is Nothing Then
            current_usercontrol.BringToFront()
            current_usercontrol.richtext.Select()
        End If

    End Sub
    Public Sub set_dock_controls()

        ' WinForms docks controls from the back of the z-order forward. Sending each control to
        ' the back in array order leaves pan_right rearmost, so it docks first at the right edge.
        ' Splitter1 follows, then pan_left_top, and pan_left fills what is left.
        Splitter1.Dock = DockStyle.Right
        pan_left.Dock = DockStyle.Fill
        pan_right.Dock = DockStyle.Right

        Dim teile As Control() = {pan_left, pan_left_top, Splitter1, pan_right}
        MyPanel2.Controls.AddRange(teile)
        For Each c As Control In teile : c.SendToBack() : Next

    End Sub

    '-----
    Public Sub patch_oledb(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        ' Only a report with a data source is changed: its connection string is pointed at
        ' WSS.access_connstring. A report without one is left as is.
        Dim DataSource As DataDynamics.ActiveReports.DataSources.OleDBDataSource

        DataSource = rpt.DataSource

        If Not DataSource Is Nothing Then
            DataSource.ConnectionString = WSS.access_connstring
            rpt.DataSource = DataSource
        End If

    End Sub


    '-----------------------------------------------------------------------------
    ' felder hinzufügen format: AR_Top_Left_Name
    '-----------------------------------------------------------------------------
    Public Sub load_rpt_fields()
        Try
            Dim rpt_ctrl As DataDynamics.ActiveReports.ARControl
            Dim strBuilder As StringBuilder
            Dim Sec As Section
            Dim sec_count As Integer
            Dim DependentType As DataDynamicsType

            strBuilder = New StringBuilder()

            Dim pObj, ctlObj As Object

            ' sec_count is the 1-based section index. Example: section 1, Top 0.5, Left 1.25, name
            ' txtBody gives "AR_0001000000.500000_000001.250000_txtBody". After the replacements
            ' this becomes "AR_0001000000_500000_000001_250000_txtBody". Replacing the comma also
            ' covers cultures that format the decimal separator as a comma.
            For Each pObj In rpt.Sections  'alle sections durchlaufen
                Sec = pObj
                sec_count += 1

                For Each ctlObj In pObj.controls
                    rpt_ctrl = ctlObj
                    strBuilder.Length = 0 'Flush

                    strBuilder.Append("AR_" & Format(sec_count, "0000"))
                    strBuilder.Append(Format(rpt_ctrl.Top, "000000.000000") & "_" _
                           & Format(rpt_ctrl.Left, "000000.000000") & "_" _
                           & rpt_ctrl.Name)
                    ' Because dots, commas and hyphens become underscores, later code that takes
                    ' the text after the last underscore as the field name sees only the part
                    ' after such a character in the control's own name.
                    strBuilder.Replace(",", "_")
                    strBuilder.Replace(".", "_")
                    strBuilder.Replace("-", "_")

                    'ReportControl als "öffentlich" definieren
                    '------------------------------------------
                    rpt_ctrl.Name = strBuilder.ToString

                    'Anhand tag feldinformationen auswerten
                    '--------------------------------------
                    DependentType = db_functions.get_datadynamics_type(ctlObj)

                    ' Only textboxes and checkboxes get editors. A textbox whose tag starts with
                    ' "_" is skipped. A "#GETD#" tag makes it a date input. A textbox with no
                    ' DataField gets a free-text editor, otherwise a database-bound one.
                    Select Case DependentType

                        Case DataDynamicsType.textbox
                            ' Tag: Fieldname | Passwort | fach | show/hide
                            If Mid(ctlObj.tag, 1, 1) <> "_" Then
                                If Mid(ctlObj.tag, 1, 6) = "#GETD#" Then
                                    manage_inputdate(ctlObj)
                                Else
                                    If ctlObj.datafield = "" Then
                                        manage_textbox(ctlObj)
                                    Else
                                        manage_database_textbox(ctlObj)
                                    End If
                                End If

                            End If
                        Case DataDynamicsType.checkbox
                            manage_checkbox(ctlObj)
                    End Select

                Next
            Next
        Catch ex As Exception
            ' An exception stops the loop, so controls after the failing one get no editor. Fields
            ' already added remain.
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Bericht Felder laden")
        End Try

    End Sub
    Public Sub manage_textbox(ByVal control As Object)
        'textbox field feststellen
        Dim rich_text As String
        Try
            Dim sql As New StringBuilder
            Dim rpt_txb As DD.ActiveReports.TextBox = CType(control, DD.ActiveReports.TextBox)
            ' An empty tag becomes "TextBox", which is then used as both the tree label and the
            ' field title. GetNodeCount(False) counts root nodes only, so nodeid - 1 is the node
            ' just added.
            If rpt_txb.Tag Is Nothing Or Trim(rpt_txb.Tag) = "" Then rpt_txb.Tag = "TextBox"
            Dim node As New node_ex()
            node.Text = rpt_txb.Name
            node.node_text = rpt_txb.Tag
            node.node_icon = tree_icon.icon_text ' ARTextBox
            tv_fields.Nodes.Add(node)
            Dim nodeid As Integer = tv_fields.GetNodeCount(False)
            '--new Textbox
            tv_fields.Nodes(nodeid - 1).Tag = rpt_txb.Tag

            Dim usercontrol As New UserControl1()
            'Name is needed to put it in hashtable
            usercontrol.Name = rpt_txb.Name

            usercontrol.CheckBox1.Visible = False 'nur bei inputdatem
            usercontrol.cmb_input_date.Visible = False

            ' Existing reports and templates start with the report's current text. A new blank
            ' report starts empty.
            If Not neue_bericht Or als_vorlage Then
                usercontrol.richtext.Text = rpt_txb.Text
            End If
            add_usercontrol(usercontrol)

            Dim rptfield As New s_field
            rptfield.s_repfield = control
            rptfield.s_usercontrol = usercontrol
            rptfield.s_TITLE = rpt_txb.Tag

            sql.Length = 0
            sql.Append("select distinct beh from t_fieldef where rep_table = '" & rpt_table & "'")
            ' LastIndexOf is 0-based and Mid is 1-based, so adding 2 starts just after the last
            ' underscore. For "AR_0001000000_500000_000001_250000_txtBody" this yields "txtBody".
            sql.Append(" AND field_name = '" & Mid(control.name, control.name.LastIndexOf("_") + 2) & "'")
            rptfield.s_BEH = db_functions.one_shot_query(sql.ToString, False)

            rpt_fields.Add(usercontrol.Name, rptfield)


            'txb_id aus dem namen des datenbank-Feldes auswerten
            'die letzten drei Zeichen des namens entsprechen immer der laufenden Nummer des Feldes
            'darauf aufsetzen, ab sofort Muss layout gepflegt werden
            '------------------------------------------------------------------------------------
            sql.Length = 0
            sql.Append("select MAX(txb_id) from t_fieldef where rep_table = '" & rpt_table & "'")
            'eindeutiger name des Datafield !
            Dim field_name As String = control.name.ToString
            Dim pos As Integer = field_name.LastIndexOf("_")
            field_name = Mid(field_name, pos + 2)
            sql.Append(" AND field_name = '" & field_name.ToString & "'")
            ' Text modules are looked up among definitions for the general department (fach_id 1)
            ' and for the currently selected department.
            sql.Append(" AND (fach_id = 1 OR fach_id = " & WSS.WSC.fach_id & ")")
            rich_text = db_functions.one_shot_query(sql.ToString, False)


            '-- welche Textvariante
            usercontrol.pan_treeview.Visible = False

            ' "" means no definition row, "0" means no text module, and any positive value is a
            ' module id. Example: "12" is written to AppPath\12 from the database, parsed into a
            ' temporary tree, then the file is deleted. A clone of the first root node is added,
            ' and the tree panel is shown only if the read succeeded.
            Select Case rich_text
                Case ""
                    'keine vorhandenen Textbausteine
                Case "0"
                    'hier nichts machen !!

                Case Is > 0
                    usercontrol.TreeView1.BeginUpdate()
                    Dim xml_file As String = WSS.AppPath & "\" & rich_text.ToString

                    If db_file.read_txb_from_DB(xml_file, rich_text) Then

                        Dim treedict As New Hashtable
                        Dim treeview As New TreeView
                        ' Nodes einlesen
                        db_functions.XML_To_Tree(treeview, xml_file, treedict)
                        Kill(xml_file)
                        usercontrol.TreeView1.Nodes.Add(treeview.Nodes(0).Clone)
                        treeview.Dispose()
                        usercontrol.pan_treeview.Visible = True
                    End If
                    usercontrol.TreeView1.EndUpdate()

            End Select
            '---ende zuteilung textbaustein
        Catch ex As Exception
            ' On error the message is shown. A tree node or usercontrol already added for this
            ' textbox stays in place.
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Textfeld")
        End Try

    End Sub

#End Region

End Class
