' Event handlers for a report-editing form. The load handler fills the form, patient, doctor and
' author combos, then either restores the values from the WSC/WSF working state for an existing
' report or sets defaults for a new one. Patient and doctor choices go through move_to_patient and
' move_to_doctor, which warn instead of selecting when a record is inactive. List and new-entry
' buttons open a dialog and then reload the matching combo. SplitterPosition is shared by
' full_screen, Activated/Shown, SizeChanged and SplitterMoved, and Splitter1.Tag records whether
' the user has moved the splitter.
Imports System.Data
Imports System.Data.OleDb
Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic
Imports Janus.Windows.GridEX.EditControls
Imports EndUserDesigner.list_of_tables

Partial Public Class B_Editor_2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' handle_splitter reads each rpt_fields value as s_field and casts s_usercontrol to
    ''' UserControl1, so every entry there must hold a UserControl1 in that member.
    ''' </summary>
    Public Structure s_field
        Dim s_usercontrol As Object
        Dim s_repfield As Object
        Dim s_TITLE As String
        Dim s_TXB As String
        Dim s_BEH As Integer 'wie soll sich das feld verhalten
    End Structure

    ''' <summary>
    ''' Image indexes for tv_ctrls nodes; handle_checkbox_changed switches between icon_checkbox and
    ''' icon_checkbox_empty to show a checkbox field's state.
    ''' </summary>
    Enum tree_icon
        icon_text = 0
        icon_checkbox = 1
        icon_date = 2
        icon_checkbox_empty = 3
    End Enum
    ''' <summary>
    ''' The full flag and the visibility of the splitter and left panels are toggled together. When
    ''' full becomes True the splitter goes back to SplitterPosition, otherwise it is pushed to
    ''' Me.Width. pos is restored at the end so the remembered value survives any SplitterMoved
    ''' event raised by the change.
    ''' </summary>
    Public Sub full_screen()
        Dim pos As Integer
        pos = SplitterPosition
        full = Not full
        Splitter1.Visible = Not Splitter1.Visible
        pan_left.Visible = Not pan_left.Visible
        pan_left_top.Visible = Not pan_left_top.Visible
        If full Then
            Splitter1.SplitPosition = SplitterPosition
        Else
            Splitter1.SplitPosition = Me.Width
        End If
        SplitterPosition = pos
    End Sub
    Private Sub formular_choice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlstring As String
        Dim data_rows As Integer
        Dim user_name As String
        Dim msg As String
        Try 'die Berichte Combobox laden:
            ' Only the first value returned is used, and any positive F_ID enables the favourites
            ' filter; zero leaves it disabled.
            data_rows = CInt(one_shot_query("select F_ID from t_formular  where Aktiv > 0 and favoriten = true", False))
            If data_rows > 0 Then
                Me.check_favoriten.Enabled = True
            Else
                Me.check_favoriten.Enabled = False
            End If
            Me.MinimumSize = Me.Size 'form wird als Minimum festgelegt
            MyPanel1.Dock = DockStyle.Fill
            MyPanel2.Dock = DockStyle.Fill
            shift_panels(0)
            status = -1
            Application.DoEvents()
            ' A form id of zero forces new-report mode, whatever neue_bericht was before.
            If WSF.f_id = 0 Then neue_bericht = True
            If neue_bericht Then
                Me.Text = "Neuer Bericht"
                ' A new report starts with favourites checked only when no context_id is set.
                If WSF.context_id > 0 Then
                    Me.check_favoriten.Checked = False
                Else
                    Me.check_favoriten.Checked = True
                End If
            Else
                ' When an existing report is edited, the favourites filter is cleared and locked
                ' so the form list is not filtered.
                Me.Text = "Bericht bearbeiten - " & WSC.title
                Me.check_favoriten.Checked = False
                Me.check_favoriten.Enabled = False
            End If

            ' The combos are filled before any Value is assigned below, because a value can only
            ' select a row that is already loaded.
            Call fill_formular_combo()

            Call fill_patient_combo(False)
            Call fill_doctor_combo(False)
            ' Only active users with ART = 1 and a positive ID are offered as authors.
            sqlstring = "select ID, name, name as DisplayMember from t_benutzer where (aktiv = 1 AND ID > 0 AND ART = 1) order by name"
            JanusCombo_Fill_Oledb(access_connection, sqlstring, cmb_autor)

            If neue_bericht Then
                WSF.f_id = 0
                WSC.fach_id = 0
                WSC.doctor_id = 0
                WSC.patient_id = 0
                WSC.title = ""
                WSC.betreff = ""
                cmb_date.Value = Now
                ' A user with Art 1 becomes the author. Otherwise the first active Art 1 user in
                ' name order is chosen, taken from the first value the query returns.
                If BEN.Art = 1 Then ' wenn doktor  ist, sich selbst als autor aneigenen
                    cmb_autor.Value = BEN.ID
                Else
                    data_rows = CInt(one_shot_query("select ID from t_benutzer where aktiv = 1 AND art = 1 order by name", False))
                    cmb_autor.Value = data_rows
                End If
            Else
                ' Stored values are restored. Patient and doctor go through the move_to helpers so
                ' that a deleted record shows a warning instead of being selected.
                If WSC.fach_id > 0 Then
                    Me.cmb_fachbereich.Value = WSC.fach_id
                End If
                txt_title.Text = WSC.betreff
                If WSC.patient_id > 0 Then
                    move_to_patient(WSC.patient_id)
                End If
                If WSC.doctor_id > 0 Then
                    move_to_doctor(WSC.doctor_id)
                End If
                If WSC.author_id > 0 Then
                    cmb_autor.Value = WSC.author_id
                End If
                ' The author was already assigned just above. If aktiv is zero, only a warning is
                ' added, and the earlier value stays in the combo.
                If WSC.author_id > 0 Then
                    data_rows = CInt(one_shot_query("select aktiv from t_benutzer where id = " & WSC.author_id, False))
                    If Not data_rows = 0 Then
                        cmb_autor.Value = WSC.author_id
                    Else
                        user_name = one_shot_query("select (kurzname + ', ' + name) as benu from t_benutzer where id = " & WSC.author_id, False)
                        msg = "Der Autor:" & vbCr & user_name & vbCr
                        msg = msg & " ist gelöscht. Bitte wählen Sie einer neuer Autor aus"
                        MsgBox(msg, MsgBoxStyle.Exclamation)
                    End If
                End If
                Me.cmb_date.Text = WSC.datum
                ' The form and the department can't be changed once an existing report is opened.
                cmb_formular.Enabled = False
                cmb_fachbereich.Enabled = False
                ' When opened as a template, neue_bericht is set again, so mnu_save takes the
                ' do_save(True) path and does not overwrite the source report.
                If als_vorlage Then
                    neue_bericht = True
                    Me.Text = WSC.title & " (Als vorlage)"
                End If
            End If
            Me.form_title = Me.Text
            ' Setting txt_title.Text above raised TextChanged, which set data_changed, so the flag
            ' is cleared once the programmatic filling is done.
            data_changed = False
            ' For new reports, including templates, the context patient and doctor replace any
            ' earlier selection.
            If neue_bericht Then
                If WSC.context_patient_id > 0 Then
                    Call move_to_patient(WSC.context_patient_id)
                End If
                If WSC.context_doctor_id > 0 Then
                    Call move_to_doctor(WSC.context_doctor_id)
                End If
            End If
            If Me.check_favoriten.Checked Then
                Dim bool_neue_formulare As Boolean
                bool_neue_formulare = one_shot_query("select neu_formular from t_benutzer where ID = " & WSC.benutzer_id, False)
                If bool_neue_formulare Then
                    Dim msg_txt As String
                    msg_txt = "Es sind neue Formulare verfügbar." & ControlChars.Lf
                    msg_txt = msg_txt & ControlChars.Cr & "Checken Sie 'Nur Favoriten' aus, um die neuen Formulare auswählen zu können"
                    lbl_msg.Text = msg_txt.ToString
                    lbl_msg.Visible = True
                End If
            End If
            ' neu_formular is cleared on each load that reaches this point, whether or not the
            ' notice was shown.
            sqlstring = "update t_benutzer set neu_formular = false where id = " & WSC.benutzer_id
            sql_cmd(sqlstring, False)
        Catch ex As Exception
            ' The message shows the SQL string last assigned, which may not be the statement that
            ' failed.
            MsgBox(sqlstring & ControlChars.Cr & ex.Message & ControlChars.Cr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Berichtassistant laden")
        End Try
    End Sub
    ''' <summary>
    ''' The doctor is selected only when aktiv is nonzero. Otherwise a warning built from name and
    ''' vorname is shown and the combo keeps its previous value. In both cases the combo and its
    ''' buttons are enabled so another doctor can be chosen.
    ''' </summary>
    Sub move_to_doctor(ByVal id As Integer)
        Dim data_rows As Integer
        Dim doct, msg As String
        data_rows = CInt(one_shot_query("select aktiv from t_doctors where id = " & id, False))
        If Not data_rows = 0 Then
            Me.cmb_doctor.Value = id
        Else
            doct = one_shot_query("select (name + ', ' + vorname) as doct from t_doctors where id = " & id, False)
            msg = "Der Empfänger:" & vbCr & doct & vbCr
            msg = msg & " ist gelöscht. Bitte wählen Sie einer neuer Empfänger aus"
            MsgBox(msg, MsgBoxStyle.Exclamation)
        End If
        Me.cmb_doctor.Enabled = True
        Me.btn_new_doctor.Enabled = True
        Me.btn_list_doctor.Enabled = True
    End Sub
    ''' <summary>
    ''' Works the same way as move_to_doctor, for t_patients and the patient combo.
    ''' </summary>
    Sub move_to_patient(ByVal id As Integer)
        Dim data_rows As Integer
        Dim pat, msg As String
        data_rows = CInt(one_shot_query("select aktiv from t_patients where id = " & id, False))
        If Not data_rows = 0 Then
            Me.cmb_patient.Value = id
        Else
            pat = one_shot_query("select (name + ', ' + vorname) as pat from t_patients where id = " & id, False)
            msg = "Der Patient:" & vbCr & pat & vbCr
            msg = msg & " ist gelöscht. Bitte wählen Sie einer neuer Patient aus"
            MsgBox(msg, MsgBoxStyle.Exclamation)
        End If
        Me.cmb_patient.Enabled = True
        Me.btn_new_patient.Enabled = True
        Me.btn_list_patient.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on both Activated and Shown. A Tag of 0 means SplitterMoved has never stored a
    ''' position, so the splitter is centred; for example, a width of 1000 gives 500. Otherwise the
    ''' remembered position is applied again.
    ''' </summary>
    Private Sub B_Editor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If Splitter1.Tag = 0 Then 'falls nicht verwendet, in die Mitte
            SplitterPosition = Me.Width / 2
        End If
        Splitter1.SplitPosition = SplitterPosition
    End Sub

    Private Sub cmd_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After the list dialog closes, the combo is rebuilt from active patients with an ID above 1,
    ''' because entries may have changed. The previous WSC.patient_id is selected again if it is
    ''' positive.
    ''' </summary>
    Private Sub btn_list_patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_list_patient.Click
        Dim sqlstring As String
        Dim F As New frm_select
        F.table = "T_PATIENTS"
        F.Icon = pat_icon
        F.show_select_button = False
        F.ShowDialog()
        New_Connection(False)
        sqlstring = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_patients where aktiv = 1 AND ID > 1 order by name"
        JanusCombo_Fill_Oledb(access_connection, sqlstring, cmb_patient)
        If WSC.patient_id > 0 Then cmb_patient.Value = WSC.patient_id
    End Sub

    ''' <summary>
    ''' Same reload sequence as btn_list_patient_Click, for doctors.
    ''' </summary>
    Private Sub btn_list_doctor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_list_doctor.Click
        Dim sqlstring As String
        Dim F As New frm_select
        F.table = "T_DOCTORS"
        F.Icon = doc_icon
        F.show_select_button = False
        F.ShowDialog()
        New_Connection(False)

        sqlstring = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_doctors where aktiv = 1 AND ID > 1 order by name"
        JanusCombo_Fill_Oledb(access_connection, sqlstring, cmb_doctor)
        If WSC.doctor_id > 0 Then cmb_doctor.Value = WSC.doctor_id
    End Sub

    ''' <summary>
    ''' The row count before the dialog is compared with the count after the reload. If it grew, for
    ''' example from 40 to 41, the highest active ID is taken to be the new patient and selected. A
    ''' cancelled dialog leaves the count and the selection unchanged.
    ''' </summary>
    Private Sub btn_new_patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_new_patient.Click
        Dim sqlstring As String
        Dim Patient_form As New frm_patients
        Dim stored_rows, new_id As Integer
        stored_rows = cmb_patient.DropDownList.RowCount
        Patient_form.neu = True
        Patient_form.Icon = pat_icon
        Patient_form.ShowDialog()
        New_Connection(False)
        sqlstring = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_patients where aktiv = 1 AND ID > 1 order by name"
        JanusCombo_Fill_Oledb(access_connection, sqlstring, cmb_patient)
        If stored_rows < cmb_patient.DropDownList.RowCount Then
            sqlstring = "select max(ID) from T_PATIENTS where AKTIV = 1 and ID > 1"
            new_id = CInt(one_shot_query(sqlstring, False))
            If new_id > 0 Then
                cmb_patient.Value = new_id
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same count comparison as btn_new_patient_Click, against T_DOCTORS.
    ''' </summary>
    Private Sub btn_new_doctor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_new_doctor.Click
        Dim sqlstring As String
        Dim stored_rows, new_id As Integer
        stored_rows = cmb_doctor.DropDownList.RowCount
        Dim Doctor_form As New frm_doctors
        Doctor_form.neu = True
        Doctor_form.Icon = doc_icon
        Doctor_form.ShowDialog()
        New_Connection(False) 'durch die erstellung der Access_Connection 2 activexconnections
        sqlstring = "select ID, name, vorname, (name + ', ' + vorname) as DisplayMember from t_doctors where aktiv = 1 AND ID > 1 order by name"
        JanusCombo_Fill_Oledb(access_connection, sqlstring, cmb_doctor)
        If stored_rows < cmb_doctor.DropDownList.RowCount Then
            sqlstring = "select max(ID) from T_DOCTORS where AKTIV = 1 and ID > 1"
            new_id = CInt(one_shot_query(sqlstring, False))
            If new_id > 0 Then cmb_doctor.Value = new_id
        End If
    End Sub

    Private Sub txt_title_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_title.TextChanged
        data_changed = True
    End Sub

    ''' <summary>
    ''' Tag doubles as the "moved by user" marker that the Activated handler checks.
    ''' </summary>
    Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        SplitterPosition = Splitter1.SplitPosition
        Splitter1.Tag = Splitter1.SplitPosition
    End Sub
    ''' <summary>
    ''' The button is disabled while do_weiter runs so repeated clicks can't start it twice.
    ''' </summary>
    Private Sub cmd_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_next.Click
        cmd_next.Enabled = False
        Call do_weiter()
        cmd_next.Enabled = True
    End Sub

    Private Sub cmd_zurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_zurück.Click
        Call do_zurück()
    End Sub

    Private Sub btn_text_korrektur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_text_korrektur.Click
        btn_text_korrektur.Enabled = False
        Call text_korrektur()
        btn_text_korrektur.Enabled = True
    End Sub

    Private Sub btn_fullscreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fullscreen.Click
        full_screen()
    End Sub

    Private Sub mnu_korrektur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_korrektur.Click
        btn_text_korrektur.Enabled = False
        Call text_korrektur()
        btn_text_korrektur.Enabled = True
    End Sub
    ''' <summary>
    ''' F7 runs the text correction. KeyPreview is off while it runs, so the form does not receive
    ''' key events for that time.
    ''' </summary>
    Private Sub B_Editor_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F7) Then
            btn_text_korrektur.Enabled = False
            Me.KeyPreview = False
            text_korrektur()
            btn_text_korrektur.Enabled = True
            KeyPreview = True
        End If
    End Sub

    ''' <summary>
    ''' Changes made while the checkbox is disabled do not refill the combo; the load handler calls
    ''' fill_formular_combo directly.
    ''' </summary>
    Private Sub check_favoriten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_favoriten.CheckedChanged
        If check_favoriten.Enabled Then
            fill_formular_combo()
        End If
    End Sub

    ''' <summary>
    ''' Marks both the form and the report as modified.
    ''' </summary>
    Sub handle_data_changed()
        data_changed = True
        rpt.IsDirty = True
    End Sub

    ''' <summary>
    ''' Needs a selected tv_ctrls node; the icon reflects the new checked state.
    ''' </summary>
    Sub handle_checkbox_changed(ByVal checked As Boolean)
        If checked Then
            ' The selected image is kept equal, so the icon does not change on selection.
            Me.tv_ctrls.SelectedNode.ImageIndex = tree_icon.icon_checkbox
        Else
            Me.tv_ctrls.SelectedNode.ImageIndex = tree_icon.icon_checkbox_empty
        End If
        Me.tv_ctrls.SelectedNode.SelectedImageIndex = Me.tv_ctrls.SelectedNode.ImageIndex
    End Sub

    ''' <summary>
    ''' Copies the position to each field control whose checkbox is hidden. The handler is detached
    ''' while SplitPosition is set, so the control's splitter_moved event can't call back into this
    ''' method for every control.
    ''' </summary>
    Sub handle_splitter(ByVal position As Integer)
        Dim usercontrol As UserControl1
        Dim f_list As s_field
        Dim o As Object
        Dim en As IDictionaryEnumerator = rpt_fields.GetEnumerator
        While en.MoveNext
            o = en.Current
            ' o is a DictionaryEntry reached late-bound, and its value holds the s_field.
            f_list = CType(o.value(), s_field)
            usercontrol = CType(f_list.s_usercontrol, UserControl1)
            If usercontrol.CheckBox1.Visible Then

            Else
                RemoveHandler usercontrol.splitter_moved, AddressOf Me.handle_splitter
                usercontrol.Splitter1.SplitPosition = position
                AddHandler usercontrol.splitter_moved, AddressOf Me.handle_splitter
            End If
        End While
    End Sub

    Private Sub mnu_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' New reports and untitled ones take the Save As path, do_save(True); anything else is saved
    ''' in place.
    ''' </summary>
    Private Sub mnu_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save.Click
        If neue_bericht Or WSC.title = "" Then
            Call do_save(True)
        Else
            Call do_save(False)
        End If
    End Sub

    Private Sub mnu_save_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save_as.Click
        Call do_save(True)
    End Sub

    Private Sub mnu_opt_title_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_opt_title.Click
        Label1.Visible = Not Label1.Visible
        mnu_opt_title.Checked = Not mnu_opt_title.Checked
    End Sub

    Private Sub mnu_opt_list_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_opt_list.Click
        tv_fields.Visible = Not tv_fields.Visible
        mnu_opt_list.Checked = Not mnu_opt_list.Checked
    End Sub

    Private Sub mnu_patient_choice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_patient_choice.Click
        Call stammdaten_select(True)
    End Sub

    Private Sub mnu_doctor_choice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_doctor_choice.Click
        Call stammdaten_select(False)
    End Sub

    ''' <summary>
    ''' The preview is refreshed only when data changed. A WSC.status of 0 stops the preview with a
    ''' request to save first.
    ''' </summary>
    Private Sub mnu_vorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_vorschau.Click
        If data_changed Then Call update_vorschau()
        If WSC.status = 0 Then
            MsgBox("Bitte speichern Sie den Bericht, bevor Sie ihn drucken!", MsgBoxStyle.Exclamation)
            Return
        End If
        Dim f As New Report_Preview
        f.SetReport(Pan_preview.rpt2)
        f.Show()
    End Sub
    Private Sub mnu_text_korrektur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_text_korrektur.Click
        Call text_korrektur()
    End Sub

    Private Sub mnu_previous_field_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_previous_field.Click
        Call set_previous_field()
    End Sub

    Private Sub mnu_next_field_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_next_field.Click
        Call set_next_field()
    End Sub

    ''' <summary>
    ''' tv_ctrls and tv_fields are kept parallel by index, so tv_fields needs at least as many
    ''' nodes. current_field stores that shared index.
    ''' </summary>
    Private Sub tv_ctrls_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_ctrls.AfterSelect
        tv_fields.SelectedNode = tv_fields.Nodes(tv_ctrls.SelectedNode.Index)
        Call select_textbox()
        current_field = tv_fields.SelectedNode.Index
    End Sub

    Private Sub btn_show_fields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_show_fields.Click
        ' Tag holds 1 or -1, and negating it toggles visibility: 1 becomes -1, which hides the
        ' panel. A Tag of 0 would stay 0 and keep the panel hidden.
        pan_tv_ctrls.Tag = -pan_tv_ctrls.Tag 'panel-> true/false
        If pan_tv_ctrls.Tag = 1 Then
            pan_tv_ctrls.Visible = True
        Else
            pan_tv_ctrls.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Focus is passed from the tree to the current field control, so typing goes to the field.
    ''' </summary>
    Private Sub tv_ctrls_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tv_ctrls.GotFocus
        current_usercontrol.Select()
        current_usercontrol.Focus()
    End Sub

    ''' <summary>
    ''' While cmd_zurück is disabled, resizing centres the splitter; for example, a width of 1200
    ''' gives 600.
    ''' </summary>
    Private Sub B_Editor_2_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If cmd_zurück.Enabled = False Then
            SplitterPosition = Me.Width / 2
        End If
    End Sub
End Class
