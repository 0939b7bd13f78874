' Backs the main form's tree view and its actions for forms, reports, text blocks and staff.
' handle_treeview turns the selected node into the shared status value, fills the grid and info,
' and clears WSS.WSC.CR_ID and WSS.WSF.f_id, which the preview and delete routines later test. The
' editor launchers check a flag on WSS.BEN, prepare the shared WSS records, and open a modal
' dialog that reads those records. Deletions never remove rows; they set a status or Aktiv column
' to -1, and the form check counts only report rows with status >= 0.
Imports System.Text

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
#Region " Vom Windows Form Designer generierter Code "

#End Region

#Region "filling controls with infos"

    Private Sub handle_treeview()
        WSS.gridroot = True

        datagrid.Visible = True
        lbl_msg.Visible = False

        Dim node As TreeNode
        Dim formular_name As String

        node = TreeView1.SelectedNode
        If node Is Nothing Then Exit Sub

        ' Clearing both ids means a later delete or preview is refused until the grid selection
        ' fills them again, so a previous node's item cannot be acted on.
        WSS.WSC.CR_ID = 0
        WSS.WSF.f_id = 0

        Dim menu_item As String = LCase(node.Text)
        ' Top-level node texts set status directly. For any other node the parent's text decides:
        ' children of "mitarbeiter" count as reports and children of "formulare" as forms. Any
        ' other node leaves status at its previous value.
        Select Case menu_item
            Case "formulare"
                status = stat.formular
            Case "berichte"
                status = stat.bericht
            Case "empfänger"
                status = stat.doctor
            Case "mitarbeiter"
                status = stat.mitarbeiter
            Case "patienten"
                status = stat.patient
            Case "textbausteine"
                status = stat.textbaustein
            Case "fachbereiche"
                status = stat.fachbereich
            Case Else
                If Not node.Parent Is Nothing Then
                    Dim parent_text As String = LCase(node.Parent.Text)
                    Select Case parent_text
                        Case "mitarbeiter"
                            status = stat.bericht
                        Case "formulare"
                            status = stat.formular
                    End Select
                End If

        End Select

        ' FullPath joins levels with a backslash, so "A\B" is shown as "A: B". The second Replace
        ' collapses the double space left when a child's text starts with a space, e.g. "A\ B"
        ' gives "A:  B" and then "A: B".
        label1.Text = Replace(node.FullPath, "\", ": ")
        label1.Text = Replace(label1.Text, ":  ", ": ")
        ' A tag containing "select" in any case is passed to update_janusgrid as the grid's query.
        ' Otherwise the tag is handed to the info loader for the current status.
        If InStr(1, LCase(node.Tag), "select") <> 0 Then
            formular_name = node.Tag
            update_janusgrid(WSS.access_connection, formular_name, datagrid)

        Else

            ' Only the form and report statuses load anything here. For the others the grid keeps
            ' its current contents until the layout call below.
            Select Case status
                Case stat.formular
                    Fill_formular_info(node.Tag)
                Case stat.bericht
                    reset_status_menu()
                    ' A Nothing tag does nothing. An empty tag hides the grid and shows the
                    ' no-permission text, and the status menu stays reset.
                    If Not node.Tag Is Nothing Then
                        If node.Tag <> "" Then
                            Fill_bericht_info(node.Tag)
                            set_status_menu()
                        Else
                            datagrid.Visible = False
                            lbl_msg.Text = "Sie haben nicht die nötigen Berechtigungen, um Berichte anzuzeigen."
                            lbl_msg.Visible = True
                        End If
                    End If

            End Select
        End If
        set_menu_items()

        ' The grid layout is chosen by the status name, so it runs after status has been settled
        ' above.
        Dim x As String = get_status_name()
        load_grid_layout(datagrid, x)
    End Sub

    Public Sub check_rights()
        Select Case status
            Case stat.bericht
            Case stat.formular
            Case stat.mitarbeiter
            Case stat.doctor
            Case stat.patient
            Case stat.textbaustein

        End Select
    End Sub

#End Region

#Region "form setting"
    Private Sub set_form_title()
        Me.Text = "Starke Berichte"
    End Sub
#End Region

    ''' <summary>
    ''' Opens the form designer modally. In do_edit mode it relies on WSS.WSF already describing the
    ''' form to edit.
    ''' </summary>
    Private Sub call_Designer(ByVal modo As mode)
        Try
            If Not WSS.BEN.FB Then
                MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Formulare zu bearbeiten.", "Formular bearbeiten", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim neues_form As EndUserDesigner.Designer
            ' The current group and title are saved so they can be put back if the group_choice
            ' dialog ends with no group or no title.
            Dim gruppo As Integer = WSS.WSF.group_id
            Dim title As String = WSS.WSF.title
            neues_form = New Designer

            Select Case modo
                Case mode.do_edit 'ist schon alles richtig eingetragen
                Case mode.do_new
                    Dim x As group_choice = New group_choice
                    x.ShowDialog()
                    ' A group id of 0 or an empty title after the dialog counts as cancelled. The
                    ' saved values are restored and the designer, though already constructed, is
                    ' never shown.
                    If (WSS.WSF.group_id = 0) Or (WSS.WSF.title = "") Then
                        WSS.WSF.group_id = gruppo
                        WSS.WSF.title = title
                        Exit Sub
                    End If
                    ' A new form starts with id 0 and version 0, the current user's WSS.BEN.ID as
                    ' author, and WSS.WSC.status set to 1.
                    WSS.WSF.author_id = WSS.BEN.ID
                    WSS.WSF.f_id = 0
                    WSS.WSF.version = 0
                    WSS.WSC.status = 1

                Case Else
            End Select

            neues_form.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler 2: Formulardesigner ausführen")
        End Try
    End Sub

#Region "Textbausteine"
    ''' <summary>
    ''' In edit mode the editor is loaded from WSS.TXB.ID. In new mode the record is cleared,
    ''' txb_choice is shown, and the editor opens only if WSS.TXB.created is True afterwards.
    ''' </summary>
    Private Sub call_textbaustein_editor(ByVal modo As mode)

        If Not WSS.BEN.TB Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Textbausteine zu bearbeiten.", "Textbaustein bearbeiten", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim editor As testxml

        Select Case modo
            Case mode.do_edit
                WSS.TXB.neue = False
                editor = New testxml

                Get_Textbaustein_info(WSS.TXB.ID)
                editor.do_load_textbaustein(editor.TreeView1, editor.ht)
                editor.ShowDialog()

            Case mode.do_new
                WSS.TXB.ID = 0
                WSS.TXB.name = ""
                WSS.TXB.neue = True
                Dim x As txb_choice = New txb_choice
                x.ShowDialog()
                If Not WSS.TXB.created Then Exit Sub
                editor = New testxml
                editor.ShowDialog()

            Case Else
        End Select

    End Sub
#End Region

#Region "Mitarbeiter / Benutzer bearbeiten"

    Private Sub call_mitarbeiter_editor(ByVal modo As mode)

        If Not WSS.BEN.BV Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Benutzer zu bearbeiten.", "Benutzer bearbeiten", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim ma_editor As Frm_Benutzer = New Frm_Benutzer


        Select Case modo
            Case mode.do_new
                ma_editor.neue = True
            Case mode.do_edit
                ' The user id comes from column 0 of the first selected row, so with several rows
                ' selected only the first is edited.
                ma_editor.TEMP_BEN.ID = CInt(datagrid.SelectedItems(0).GetRow.Cells(0).Value)
                ma_editor.neue = False
        End Select

        ma_editor.ShowDialog()


    End Sub
#End Region

    Private Sub Call_Report_Editor(ByVal nuovo As Boolean)
        ' nuovo: true nur, wenn neuer report frisch erstellt werden soll, nicht von einer vorgabe
        ' als_vorlage: wenn nicht nuovo: false, wenn report existent, -> nur text übernehmen

        If WSS.demo_version AndAlso (nuovo Or als_vorlage) Then
            ' For a demo build creating a new report or one from a template, the stored report
            ' counter is read first. At 49 the editor opens; at 50 or more the licensing dialog
            ' runs instead, before any rights check.
            Dim x As Integer = CInt(one_shot_query("Select BERICHTE from T_BCOUNTER", False))
            If x >= 50 Then
                Dim sb As StringBuilder = New StringBuilder
                sb.Append("Diese Demoversion lässt nur " & 50 & " Berichte zu. Bitte lizenzieren Sie das Programm, um die volle Funktionalität nutzen zu können.")
                sb.Append(Chr(13))
                sb.Append("Einen Lizenzcode können Sie umgehend vom priderex Kundenservice beziehen.")
                MsgBox(sb.ToString, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                do_lizenzierung()
                Exit Sub
            End If
        End If

        If Not WSS.BEN.BS Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Berichte zu schreiben.", "Bericht schreiben", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Reports need at least one active user with art = 1; with none, the editor is not opened.
        Dim query As String = "select count(*) from T_BENUTZER where aktiv = 1 AND art = 1"
        Dim anzahl_autoren As Integer = CInt(one_shot_query(query, False))
        If anzahl_autoren = 0 Then
            MessageBox.Show("Es wurde kein Mitarbeiter der Art ""Autor"" gefunden. Bitte legen Sie einen Mitarbeiter an, bevor Sie Berichte schreiben.", "Bericht schreiben", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim formular_id As Integer = WSS.WSF.f_id
        Dim f_name As String = WSS.WSF.title
        Dim report_editor As B_Editor_2

        ' The current user is recorded as the report's user before the editor reads WSS.WSC.
        WSS.WSC.benutzer_id = WSS.BEN.ID


        ' A fresh report clears the form id and BID and starts at status 1. Otherwise the values
        ' loaded for the selected report are kept.
        If nuovo Then
            WSS.WSF.f_id = 0
            WSS.WSC.BID = 0
            WSS.WSC.status = 1


        End If

        report_editor = New B_Editor_2
        ' The form's als_vorlage field is passed on so the editor knows whether to copy only the
        ' text.
        report_editor.als_vorlage = Me.als_vorlage

        report_editor.ShowDialog()
    End Sub

    Public Sub neue_formular()
        ' A group id of 0 is replaced by 1 before the designer saves it, so a cancelled dialog
        ' restores group 1 rather than 0.
        If WSS.WSF.group_id = 0 Then
            WSS.WSF.group_id = 1
        End If

        call_Designer(mode.do_new)

        ' The tree is rebuilt after the designer closes, whether or not a form was created.
        init_treeview()
    End Sub

    Public Sub formular_bearbeiten()
        call_Designer(mode.do_edit)
    End Sub

#Region "Berichte"
    Public Sub neue_berichte()
        ' A new report starts with the title "Neue Berichte" and fach_id 0 before the editor reads
        ' WSS.WSC.
        WSS.WSC.title = "Neue Berichte"
        WSS.WSC.fach_id = 0
        Call_Report_Editor(True)
    End Sub

    Public Sub berichte_bearbeiten()
        Call_Report_Editor(False)
    End Sub

#End Region

#Region "datahandling"

    Public Sub delete_formular()
        If Not WSS.BEN.FB Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Formulare zu löschen.", "Formular löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim anzahl_cross As Integer
        Dim anzahl_formular As Integer
        Dim anzahl_all As Integer
        Dim auch_unten As Boolean
        Dim formular_name As String
        Dim zahl As Integer
        Dim f_id As Integer
        Try
            ' Deleting requires the form status and at least one selected grid row, even on the
            ' pan_formular.Tag = 1 path below.
            If status <> stat.formular Then
                MessageBox.Show("Bitte wählen Sie ein Formular aus.", "Formular löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            End If
            zahl = datagrid.SelectedItems.Count
            If zahl = 0 Then
                MessageBox.Show("Bitte wählen Sie ein Formular aus.", "Formular löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim st As String
            If zahl > 1 Then
                st = "Wollen Sie diese Formulare löschen?"
            Else
                st = "Wollen Sie dieses Formular löschen?"
            End If
            ' OkOnly has the value 0, so the prompt shows only Yes and No; the result is kept in
            ' anzahl_formular.
            anzahl_formular = MsgBox(st, MsgBoxStyle.YesNo Or MsgBoxStyle.OkOnly)

            If anzahl_formular = MsgBoxResult.No Then
                Exit Sub
            End If
            ' With pan_formular.Tag = 0 every selected row is deleted, using column 1 as the name
            ' and column 0 as the id. The per-row results of 0 or 1 are summed.
            If datagrid.SelectedItems.Count > 0 AndAlso Me.pan_formular.Tag = 0 Then
                For Each X As Object In datagrid.SelectedItems
                    formular_name = X.GetRow.Cells(1).Text
                    f_id = X.GetRow.Cells(0).Text

                    anzahl_cross += do_delete_formular(formular_name, f_id)
                Next
                auch_unten = True
            End If
            ' If no rows were handled and pan_formular.Tag is 1, the form held in WSS.WSF is
            ' deleted instead.
            If Not auch_unten And Me.pan_formular.Tag = 1 Then
                formular_name = WSS.WSF.title
                f_id = WSS.WSF.f_id
                anzahl_cross += do_delete_formular(formular_name, f_id)
                auch_unten = True
            End If

            If auch_unten Then
                ' The tree is rebuilt and a count shown only if something was deleted. For
                ' example, three selected forms with one still in use show "2 Formular(e)
                ' gelöscht". If all were in use, only the per-form messages appear.
                If anzahl_cross > 0 Then
                    Application.DoEvents()
                    init_treeview()
                    MsgBox(anzahl_cross & " Formular(e) gelöscht", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Bitte wählen Sie ein Formular aus.", "Formular löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception

            MsgBox(f_id & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler: Formular löschen")

        End Try

    End Sub

    ''' <summary>
    ''' Returns 1 when the form was marked deleted and 0 otherwise: when it is in use, or when an
    ''' error is caught, since the function then ends without a Return.
    ''' </summary>
    Public Function do_delete_formular(ByVal formular_name As Object, ByVal f_id As Object) As Integer
        Dim anzahl_cross As Integer
        Dim query As String
        Dim sb As StringBuilder = New StringBuilder
        Try

            ' Only report rows with status >= 0 block deletion, so reports already marked -1 by
            ' do_delete_berichte do not keep a form alive. CInt throws on a non-numeric id, and
            ' that error is caught below.
            query = "select count(title) from t_cross where status >= 0 and f_id =" & CInt(f_id)
            anzahl_cross = CInt(one_shot_query(query, False))
            If anzahl_cross > 0 Then
                MessageBox.Show("Das Formular """ & formular_name & " wird noch in Berichten verwendet und kann daher nicht gelöscht werden.", "Formular löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                sb.Length = 0
                ' The form is marked with Aktiv = -1 and any remaining report rows for it get
                ' status -1; no row is removed.
                sb.Append("update t_formular set Aktiv = -1 where f_id =" & CInt(f_id))
                sql_cmd(sb.ToString, False)
                sb.Length = 0
                sb.Append("update t_cross set status = -1 where f_id =" & CInt(f_id))
                sql_cmd(sb.ToString, False)
                Return 1
            End If
        Catch ex As Exception
            MsgBox(query & Chr(13) & sb.ToString & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler 2: Formular löschen")
        End Try
    End Function
#End Region


#Region "preview formular"
    Public Sub preview_formular(ByVal tool As Boolean)
        Try
            ' Both a grid selection and a nonzero WSS.WSF.f_id are required, so right after a tree
            ' click, which zeroes f_id, nothing can be previewed yet.
            If datagrid.SelectedItems.Count = 0 Or WSS.WSF.f_id = 0 Then
                MessageBox.Show("Bitte wählen Sie ein Formular aus.", "Vorschau Formular", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim vorschau As Report_Preview

            vorschau = New Report_Preview
            vorschau.Icon = vorschau.icon_formular.Icon
            ' With tool False the viewer's toolbar is hidden for a plain preview. With tool True
            ' it stays visible for printing.
            If Not tool Then
                vorschau.Viewer1.Toolbar.Visible = False
                vorschau.Text = "Vorschau vom Formular :" & WSS.WSF.title
            Else
                vorschau.Text = "Drucken Formular :" & WSS.WSF.title
            End If

            Dim tmp_report As New DataDynamics.ActiveReports.ActiveReport

            ' The stored layout is loaded into a temporary report. After the modal dialog closes,
            ' both the report and the viewer are disposed.
            load_formular_from_DB(WSS.WSF.f_id, tmp_report)
            vorschau.SetReport(tmp_report)
            vorschau.designer = True
            vorschau.ShowDialog()
            vorschau.Dispose()
            tmp_report.Dispose()
        Catch ex As Exception

            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler: Formular Vorschau")

        End Try
    End Sub

#End Region

#Region "preview bericht"
    Public Sub preview_berichte(ByVal tool As Boolean)
        Try
            ' Report previews test WSS.WSC.f_id, the form the report is based on, and not the
            ' report row id.
            If datagrid.SelectedItems.Count = 0 Or WSS.WSC.f_id = 0 Then
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Vorschau Bericht", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim tmp As New DataDynamics.ActiveReports.ActiveReport
            ' The layout comes from the report's form. Values are read under a key built from the
            ' form id, e.g. f_id 12 gives "BERICHT_12". Then the connection, query and extra field
            ' are set on the same report object before the viewer gets it.
            load_formular_from_DB(WSS.WSC.f_id, tmp)
            Dim x As String = "BERICHT_" & WSS.WSC.f_id
            load_rpt_values_from_database(x, WSS.WSC, tmp)
            patch_oledb(tmp)
            set_rpt_query(WSS.WSC, tmp)
            set_extra_field(tmp)

            Dim vorschau As Report_Preview
            vorschau = New Report_Preview
            vorschau.Icon = vorschau.icon_berichte.Icon
            ' This viewer hides its toolbar through show_toolbar, whereas the form preview hides
            ' Viewer1.Toolbar directly.
            If Not tool Then
                vorschau.show_toolbar = False

                vorschau.Text = "Vorschau vom Berichte: " & WSS.WSC.title
            Else
                vorschau.Text = "Drucken Berichte: " & WSS.WSC.title
            End If
            vorschau.SetReport(tmp)
            vorschau.ShowDialog()
            vorschau.Dispose()
            tmp.Dispose()
        Catch ex As Exception
            MsgBox(WSS.WSC.f_id & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler: Bericht Vorschau")

        End Try
    End Sub

#End Region

#Region "do_delete_berichte"
    Public Sub delete_berichte()
        If Not WSS.BEN.BS Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Berichte zu löschen.", "Bericht löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim c_id As Integer
        Dim title As String
        Dim zahl As Integer
        Dim nn As Integer
        Dim geloescht As Integer
        Dim auch_unten As Boolean
        Dim st As String
        Try
            ' Deletion is refused under the form status or while WSS.WSC.CR_ID is 0, which
            ' handle_treeview sets on every node click.
            If status = stat.formular Then
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Bericht löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf WSS.WSC.CR_ID = 0 Then
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Bericht löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If datagrid.Visible Then
                nn = datagrid.SelectedItems.Count
                If nn > 0 Then
                    If nn > 1 Then
                        st = "Wollen Sie diese Berichte löschen?"
                    Else
                        st = "Wollen Sie diesen Bericht löschen?"
                    End If
                    zahl = MsgBox(st, MsgBoxStyle.YesNo Or MsgBoxStyle.OkOnly)
                    If zahl = MsgBoxResult.No Then
                        Exit Sub
                    End If

                    ' do_delete_berichte takes no argument and uses WSS.WSC.CR_ID, so
                    ' Get_Cross_info is called with each row's column 0 id before each delete.
                    For Each X As Object In datagrid.SelectedItems
                        title = X.GetRow.Cells(1).Text
                        c_id = X.GetRow.Cells(0).Text
                        Get_Cross_info(c_id)
                        geloescht += do_delete_berichte()
                    Next
                    auch_unten = True
                End If


            End If
            ' If the grid is hidden or has no selection and pan_berichte.Tag is 1, the report
            ' currently held in WSS.WSC is deleted after its own prompt.
            If (Not auch_unten) And (Me.pan_berichte.Tag = 1) Then
                zahl = MsgBox("Wollen Sie diesen Bericht löschen?", MsgBoxStyle.YesNo Or MsgBoxStyle.OkOnly)
                If zahl = MsgBoxResult.No Then
                    Exit Sub
                End If
                geloescht += do_delete_berichte()
                auch_unten = True

            End If

            If auch_unten Then
                ' The count is reported only above one, so deleting a single report shows no
                ' message, while deleting three shows "3 Bericht(e) gelöscht."
                If geloescht > 1 Then
                    MsgBox(geloescht & " Bericht(e) gelöscht.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
                End If
                Exit Sub

            Else
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Bericht löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception

            MsgBox(c_id.ToString & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler: Bericht löschen")
        End Try
    End Sub

    ''' <summary>
    ''' Marks the report row whose ID is in WSS.WSC.CR_ID with status -1. It returns 1 on success
    ''' and 0 after a caught error, since no Return is reached then.
    ''' </summary>
    Public Function do_delete_berichte() As Integer
        Dim sb As StringBuilder = New StringBuilder
        Try
            sb.Length = 0
            ' The two string parts join to "where", giving a statement like "update T_CROSS set
            ' status = -1 where ID = 5" for CR_ID 5.
            sb.Append("update T_CROSS set status = -1 wher" & _
                      "e ID = " & WSS.WSC.CR_ID)
            sql_cmd(sb.ToString, False)
            Return 1
        Catch ex As Exception

            MsgBox(sb.ToString & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Fehler 2 : Bericht löschen")
        End Try
    End Function
#End Region

End Class
