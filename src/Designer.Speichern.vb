' Saves the report layout edited in Designer1 to the database and also handles preview, page
' setup, template import and export, and the report's OLE DB data source. Saving starts in
' mnuSave_Click or save_report: a form that already has an id (WSS.WSF.f_id > 0) goes to
' save_layout, otherwise save_layout_as. save_layout compares field_sequence with
' get_current_sequence to choose between updating in place, rebuilding the BERICHT table, or
' inserting a new version when T_CROSS holds active rows. create_new_formular inserts the
' T_FORMULAR row and resets field_sequence, copy_fieldef then copies field definitions from
' BERICHT_0, and update_formular_flags runs last. WSS.WSF (f_id, title, version) and
' field_sequence carry the state between these steps.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Data
Imports DataDynamics.ActiveReports.Document
Partial Public Class Designer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only placeholder tags are replaced: a Tag that is empty, equals the control's Name, or reads
    ''' "textbox" in any case takes the control's Text, and any other Tag is kept. Textboxes are
    ''' retagged only when unbound (empty DataField), while checkboxes are retagged whether bound or
    ''' not.
    ''' </summary>
    Private Sub set_default_tag()
        Dim sec As Object
        Dim con As Object

        For Each sec In Designer1.Report.Sections
            For Each con In sec.controls
                Select Case db_functions.get_datadynamics_type(con)
                    Case DataDynamicsType.textbox
                        If con.DataField = "" Then
                            If (con.Tag = "") Or (con.Tag = con.Name) Or LCase(con.tag) = "textbox" Then con.Tag = con.Text
                        End If
                    Case DataDynamicsType.checkbox
                        If (con.Tag = "") Or (con.Tag = con.Name) Or LCase(con.tag) = "textbox" Then con.tag = con.text
                    Case Else
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' With ask_title False the current WSS.WSF.title is kept and no prompt is shown. In both cases
    ''' a new T_FORMULAR row with version 1 is created, even if the form had an id before.
    ''' </summary>
    Private Sub save_layout_as(Optional ByVal ask_title = True)
        Try
            Patch_Arzt_Empfänger()
            Dim old_f_id As Integer = WSS.WSF.f_id
            If ask_title Then
                Dim input_string As String = InputBox("Bitte geben sie einen Titel fur das Formular ein", , "")
                ' InputBox returns an empty string on Cancel, so cancelling and confirming an
                ' empty title both leave before anything is written.
                If input_string = "" Then Exit Sub
                If Len(input_string) > 100 Then
                    MsgBox("Die eingegeben Text ist länger als 100 Buchstaben", MsgBoxStyle.Exclamation, "Formular speichern")
                    Exit Sub
                End If
                WSS.WSF.title = input_string
                Me.Text = "Formular " + WSS.WSF.title
            End If

            ' create_new_formular stores the new row's id in WSS.WSF.f_id, so copy_fieldef and
            ' update_formular_flags below work on the new id.
            If create_new_formular(1) Then
                MsgBox("Formular " + WSS.WSF.title + " gespeichert", MsgBoxStyle.Information)
                WSS.WSF.version = 1
                copy_fieldef(0, WSS.WSF.f_id)
            End If
            update_formular_flags(WSS.WSF.f_id)

        Catch ex As Exception
            MsgBox(rep_path + rep_file + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Designer - Formular speicher unter")
        End Try
    End Sub
    ' ----------- update_formular_flag --------------------------------
    '
    ' ------------------------------------------------------------------
    Public Sub update_formular_flags(ByVal fid As String)
        ' Booleans joined with & become the text True or False, so has_patient True, has_doctor
        ' False and fid 12 give "Update T_FORMULAR set HAS_PATIENT = True, HAS_DOCTOR = False
        ' WHERE F_ID = 12".
        Try
            Dim has_patient As Boolean = rpt_has_patient(Designer1.Report)
            Dim has_doctor As Boolean = rpt_has_doctor(Designer1.Report)
            Dim sql As String = "Update T_FORMULAR set HAS_PATIENT = " & has_patient & ", HAS_DOCTOR = " & has_doctor & " WHERE F_ID = " & fid
            db_functions.sql_cmd(sql, False)
        Catch ex As Exception
            MsgBox(rep_path + rep_file + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Designer - Formular update")
        End Try
    End Sub
    ''' <summary>
    ''' Three outcomes: the field list is unchanged, so only the layout and field definitions are
    ''' rewritten; fields changed and T_CROSS has active rows, so a new version row is created;
    ''' fields changed without active rows, so the layout is updated and the BERICHT table recreated
    ''' under the same id.
    ''' </summary>
    Private Sub save_layout()
        Dim sql As String
        Dim version As Integer
        Try
            Patch_Arzt_Empfänger()
            ' field_sequence holds the names of the unbound textboxes and checkboxes from the last
            ' load or save, so equality means the BERICHT table columns still match the layout.
            If field_sequence = get_current_sequence() Then
                ' no new field has been added to the formular.
                ' so just patch the new layout to t_formular table

                db_functions.Update_Formular(WSS.WSF.f_id, Designer1.Report)
                ' remove relevant entries in T_FIELDEF
                sql = "DELETE FROM T_FIELDEF WHERE rep_table = 'BERICHT_" & WSS.WSF.f_id & "'"
                db_functions.sql_cmd(sql, False)
                ' Deleting first and then copying from BERICHT_0 leaves T_FIELDEF with rows only
                ' for controls still in the layout.
                copy_fieldef(0, WSS.WSF.f_id)
            Else
                ' Any T_CROSS row with status > 0 for this form counts as data stored against the
                ' current layout, which must not be altered.
                sql = "select count (BID) from T_CROSS where status > 0 AND F_ID = " & WSS.WSF.f_id
                '   new field added, so check whether the formular has cross relations
                version = CInt(db_functions.one_shot_query(sql, False))
                If version > 0 Then
                    '   the formlar eis aleady "in use" so create a new version
                    '   the current formular has been used so existing beric has to be moved to final table
                    '   field new version of formular
                    WSS.WSF.version += 1
                    ' The old row is deactivated before the insert, so only the new version
                    ' remains active.
                    sql = "update t_formular set Aktiv = 0 where f_id = " & WSS.WSF.f_id
                    db_functions.sql_cmd(sql, False)
                    ' Example: version 1 becomes 2, and create_new_formular gives the new row its
                    ' own f_id and BERICHT table, leaving the old table for the existing T_CROSS
                    ' rows.
                    If create_new_formular(WSS.WSF.version) Then
                        copy_fieldef(0, WSS.WSF.f_id)
                        MsgBox("Formular " + WSS.WSF.title + " gespeichert als Version " + CStr(WSS.WSF.version), MsgBoxStyle.Information)
                        Designer1.Report.IsDirty = False
                    End If
                Else
                    '   nein then a new field has been added
                    db_functions.Update_Formular(WSS.WSF.f_id, Designer1.Report)
                    db_functions.create_bericht_table(WSS.WSF.f_id, Designer1.Report)
                    ' Storing the new sequence makes the next save take the first branch unless
                    ' fields change again.
                    field_sequence = get_current_sequence()
                    sql = "DELETE FROM T_FIELDEF WHERE rep_table = 'BERICHT_" & WSS.WSF.f_id & "'"
                    db_functions.sql_cmd(sql, False)
                    copy_fieldef(0, WSS.WSF.f_id)
                    MsgBox("Formular " + WSS.WSF.title + " gespeichert", MsgBoxStyle.Information)
                End If
            End If
            update_formular_flags(WSS.WSF.f_id)
        Catch ex As Exception
            MsgBox(rep_path + rep_file + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fheler 2: Designer - Formular speichern")
        End Try
    End Sub

    ''' <summary>
    ''' Each t_fieldef row of BERICHT_&lt;old_id&gt; is inserted again with its first column
    ''' replaced by 'BERICHT_&lt;new_id&gt;' and all other columns as quoted strings with single
    ''' quotes doubled, e.g. ('BERICHT_0','Feld1','a''b') becomes ('BERICHT_12','Feld1','a''b').
    ''' With old_id 0 only rows whose second column names a control in the current layout are
    ''' inserted.
    ''' </summary>
    Private Function copy_fieldef(ByVal old_id, ByVal new_id)
        Try
            '
            ' if old_id is zero that means only copy control already used in the layout.
            ' 
            Dim con_hash As New Hashtable

            If old_id = 0 Then
                Dim rpt = Designer1.Report
                For Each sec As DataDynamics.ActiveReports.Section In rpt.Sections
                    For Each con As DataDynamics.ActiveReports.ARControl In sec.Controls
                        ' Hashtable.Add throws on a duplicate key, which would end the copy
                        ' through the Catch block.
                        con_hash.Add(con.Name, Nothing)
                    Next
                Next
            End If

            Dim sql As String = "select * from t_fieldef where rep_table = 'BERICHT_" & old_id & "'"
            Dim reader As OleDb.OleDbDataReader
            Dim templist As New StringBuilder
            Dim name As String
            Dim index As Integer
            reader = db_functions.sql_query(sql, reader)
            ' field_count is the last column index, and the loop below starts at 1 because column
            ' 0 is replaced by the new rep_table value.
            Dim field_count As Integer = reader.FieldCount - 1
            While reader.Read
                templist.Length = 0
                templist.Append("'BERICHT_" & new_id & "',")
                For index = 1 To field_count
                    templist.Append("'" & Replace(reader.GetValue(index) & "", "'", "''") & "',")
                    ' Column 1 is the control name used to filter rows when old_id is 0.
                    name = CType(reader.GetValue(1), String)
                Next
                ' Drops the trailing comma left by the last appended value.
                templist.Length = templist.Length - 1
                sql = "insert into t_fieldef values (" & templist.ToString & ")"
                If old_id = 0 Then
                    If con_hash.Contains(name) Then
                        db_functions.sql_cmd(sql, False)
                    End If
                Else
                    db_functions.sql_cmd(sql, False)
                End If

            End While
            reader.Close()
        Catch ex As Exception
            MsgBox(rep_path + rep_file + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Designer - Formular clone")
        End Try
    End Function
    ''' <summary>
    ''' AddNew_Formular is retried while it returns 0. After the first call and 21 retries the
    ''' method reports an error and returns False. An exception also yields False, the default of a
    ''' Function that reaches its end without Return.
    ''' </summary>
    Public Function create_new_formular(ByVal version As Integer) As Boolean
        Try
            Dim count As Integer

            Designer1.Report.Document.Name = WSS.WSF.title
            Me.Text = "Formular " + WSS.WSF.title

            WSS.WSF.f_id = db_functions.AddNew_Formular(Designer1.Report, WSS.WSF.author_id, WSS.WSF.title, version, WSS.WSF.group_id)
            While WSS.WSF.f_id = 0
                WSS.WSF.f_id = db_functions.AddNew_Formular(Designer1.Report, WSS.WSF.author_id, WSS.WSF.title, version, WSS.WSF.group_id)
                count += 1
                If count > 20 Then
                    MsgBox("Fehler: neues Eintrag in Tabelle T_Formular (" & count & ")", MsgBoxStyle.Exclamation)
                    Return False
                End If
            End While
            ' Get_Formular_info runs before create_bericht_table, so the table is created with the
            ' id just assigned.
            db_functions.Get_Formular_info(WSS.WSF.f_id)
            db_functions.create_bericht_table(WSS.WSF.f_id, Designer1.Report)
            ' The new table holds the current fields, so the next save_layout only recreates it
            ' when they change.
            field_sequence = get_current_sequence()
            Return True
        Catch ex As Exception
            MsgBox(rep_path + rep_file + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler 2: Designer - Neues Formular")
        End Try
    End Function
    ''' <summary>
    ''' Concatenates the names of unbound textboxes and checkboxes in section and control order,
    ''' e.g. "Feld1" and "Feld2" give "Feld1Feld2". Moving a control changes the result even if no
    ''' field is added. With no such control the result is Nothing, which VB string comparison
    ''' treats as equal to "".
    ''' </summary>
    Private Function get_current_sequence() As String
        Dim index As Integer
        Dim tmp_string As String
        Dim con As Object
        For index = 0 To Designer1.Report.Sections.Count - 1
            For Each con In Designer1.Report.Sections(index).Controls
                Select Case db_functions.get_datadynamics_type(con)
                    Case DataDynamicsType.textbox, DataDynamicsType.checkbox
                        If con.datafield = "" Then
                            tmp_string &= con.name
                        End If
                    Case Else
                End Select
            Next
        Next
        Return tmp_string
    End Function

    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click
        Designer1.ExecuteAction(CType(2, DataDynamics.ActiveReports.Design.DesignerAction))
    End Sub


    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The layout is copied through a MemoryStream into a separate ActiveReport, so running the
    ''' preview leaves the designer's report untouched. The IsDirty flag is captured and restored so
    ''' that previewing alone does not change the modified state.
    ''' </summary>
    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view.Click
        Try
            Dim dirty = Designer1.IsDirty

            Dim new_report As New ActiveReport
            Dim mem As New MemoryStream
            Designer1.Report.SaveLayout(mem)
            ' The stream must be rewound after SaveLayout, otherwise LoadLayout would start
            ' reading at the end.
            mem.Position = 0
            new_report.LoadLayout(mem)
            mem.Close()
            Dim tmp_form As New Report_Preview
            tmp_form.designer = True
            tmp_form.Icon = tmp_form.icon_formular.Icon

            new_report.Document.Printer.PrinterName = ""
            new_report.Run()
            tmp_form.SetReport(new_report)
            tmp_form.Show()

            Designer1.IsDirty = dirty
            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Preview")
        End Try

    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        If WSS.WSF.f_id > 0 Then
            save_layout()
        Else
            ' The title prompt is shown only when no title is set yet.
            save_layout_as(WSS.WSF.title = "")
        End If
    End Sub

    Private Sub mnu_save_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save_and_exit.Click
        save_report()

    End Sub
    ''' <summary>
    ''' Every section is set to grow and not shrink before saving. The form closes after
    ''' save_layout, or after save_layout_as only when a title now exists, so cancelling the title
    ''' prompt keeps the designer open.
    ''' </summary>
    Public Sub save_report()
        Dim sec As DataDynamics.ActiveReports.Section

        For Each sec In Designer1.Report.Sections
            sec.CanShrink = False
            sec.CanGrow = True
        Next
        If WSS.WSF.f_id > 0 Then
            save_layout()
            Me.Close()
        Else
            save_layout_as(WSS.WSF.title = "")
            If WSS.WSF.title <> "" Then
                Me.Close()
            End If
        End If
    End Sub


    Private Sub Field_Definition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Field_Definition.Click
        Try
            ' Nothing happens when no control is selected.
            If current_control Is Nothing Then
                Exit Sub
            End If
            show_property_form()
            set_property(current_control, current_prop)
            PropertyGrid1.SelectedObject = current_prop
        Catch ex As Exception
            MsgBox(ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Eigenschaften")
        End Try

    End Sub
    Public Sub set_datasource()

        Dim oledb As DataDynamics.ActiveReports.DataSources.OleDBDataSource

        ' A new data source gets the WSS connection string and a query over the doctor, patient,
        ' user and cross tables fixed to sample ids. An existing one is rewritten by patch_oledb
        ' with the same query.
        oledb = Designer1.Report.DataSource
        If oledb Is Nothing Then
            oledb = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
            oledb.ConnectionString = WSS.access_connstring
            With oledb
                .SQL = "SELECT " & WSS.sel_doctor & "," & WSS.sel_patient & "," & WSS.sel_benutzer & "," & WSS.sel_datum & "," & WSS.sel_betreff & _
                " FROM T_DOCTORS, T_PATIENTS, T_BENUTZER, T_CROSS " & _
                " WHERE T_DOCTORS.ID IN (1) AND " & _
                " T_PATIENTS.ID IN (1) AND " & _
                " T_CROSS.ID IN (0) AND " & _
                " T_BENUTZER.ID = " & WSS.BEN.ID

                Designer1.Report.DataSource = oledb
            End With
        Else
            Designer1.Report.DataSource = patch_oledb(Designer1.Report)
        End If

    End Sub
    ''' <summary>
    ''' An existing data source is reused and a new one is created if none exists. In both cases the
    ''' connection string and SQL are overwritten, the source is attached to rpt and returned.
    ''' </summary>
    Public Function patch_oledb(ByVal rpt As ActiveReport) As DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim oledb As DataDynamics.ActiveReports.DataSources.OleDBDataSource

        oledb = rpt.DataSource
        If oledb Is Nothing Then
            oledb = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        End If
        If Not oledb Is Nothing Then
            oledb.ConnectionString = WSS.access_connstring
            rpt.DataSource = oledb
            With oledb
                .SQL = "SELECT " & WSS.sel_doctor & "," & WSS.sel_patient & "," & WSS.sel_benutzer & "," & WSS.sel_datum & "," & WSS.sel_betreff & _
                " FROM T_DOCTORS, T_PATIENTS, T_BENUTZER, T_CROSS " & _
                " WHERE T_DOCTORS.ID IN (1) AND " & _
                " T_PATIENTS.ID IN (1) AND " & _
                " T_CROSS.ID IN (0) AND " & _
                " T_BENUTZER.ID = " & WSS.BEN.ID
                Return oledb
            End With
        End If
    End Function


    Private Sub mnu_new_formular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_new_formular.Click
        clear_formular()
        Me.Text = "Neues Formular"
    End Sub

    ''' <summary>
    ''' The chosen layout file is loaded into a separate report, get_template_controls takes its
    ''' controls, and set_default_tag then fills placeholder tags. Any failure is reported as an
    ''' invalid file format.
    ''' </summary>
    Private Sub import_template()
        Try
            OFD.InitialDirectory = WSS.report_path
            If (OFD.ShowDialog = DialogResult.OK) Then
                Dim rpt As New DataDynamics.ActiveReports.ActiveReport
                rpt.LoadLayout(OFD.FileName)
                get_template_controls(rpt)
                Designer1.Report.IsDirty = True
                set_default_tag()
            End If
        Catch ex As Exception
            MsgBox(OFD.FileName + vbCr + ex.Message + vbCr + ex.StackTrace + vbCr + "Diese Datei hat ein ungültiges Format", MsgBoxStyle.Exclamation, "Designer - Import Formular")
        End Try
    End Sub

    Private Sub export_template()
        Try
            ' Patch_Arzt_Empfänger runs before export, as it does before both save paths.
            Patch_Arzt_Empfänger()
            SFD.InitialDirectory = WSS.report_path
            If (SFD.ShowDialog = DialogResult.OK) Then
                ' The current report is written to temp.rpx in WSS.report_path before the second
                ' Designer instance saves the file the user chose.
                Dim s As String = WSS.report_path & "\temp.rpx"

                Designer1.SaveReport(s)
                Designer1.ExecuteAction(CType(5, DataDynamics.ActiveReports.Design.DesignerAction))
                Dim d2 As New DataDynamics.ActiveReports.Design.Designer
                d2.ExecuteAction(CType(4, DataDynamics.ActiveReports.Design.DesignerAction))

                d2.SaveReport(SFD.FileName)

                d2.Dispose()
            End If

        Catch ex As Exception
            MsgBox(SFD.FileName + vbCr + ex.Message + vbCr + ex.StackTrace + vbCr + ex.Message, MsgBoxStyle.Exclamation, "Designer - Export template")
        End Try
    End Sub
End Class
