' Handles master-data maintenance and report status changes for the main window's grid. The
' delete, edit and new routines choose the table, dialog and labels from the form's current
' `status` view. They read record ids from the first cell of the grid rows and pass the SQL they
' build to sql_cmd, while grid_refresh reruns the SELECT stored in the selected tree node's Tag.
' change_status loads each selected report into WSS.WSC through Get_Cross_info and then calls
' do_change_status, which updates T_CROSS and the cached WSS.WSC.status. set_menu_items enables
' toolbar and menu entries for the current view, calling reset_status_menu before set_status_menu
' so that at most one status entry stays checked.
Option Explicit On 

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text
Imports DotNetWidgets
Imports Microsoft.VisualBasic


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Stammdaten"
    ''' <summary>
    ''' Requires the TB right, and marks the selected text blocks by setting status_id to -1 in
    ''' T_TXB instead of removing the rows.
    ''' </summary>
    Sub textbaustein_delete()
        If WSS.BEN.TB = False Then
            MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Textbausteine zu löschen.", "Textbaustein löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'deleting
        Dim text As String
        Dim strSQL As String, anzahl As Integer

        ' sINI holds the table name that is put into the UPDATE statement.
        Dim Uni_id As String, sINI As String = "T_TXB"
        If datagrid.SelectedItems.Count = 0 Then
            MessageBox.Show("Bitte wählen Sie einen Textbaustein aus.", "Textbaustein löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' anzahl picks singular or plural wording for the confirmation, and it supplies the count
        ' in the closing message.
        anzahl = datagrid.SelectedItems.Count
        If anzahl > 1 Then
            text = "Wollen Sie diese Textbausteine löschen ?"
        Else
            text = "Wollen Sie diesen Textbaustein löschen ?"
        End If

        If MsgBox(text, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        ' Each id is the first cell's text run through Val and CLng, so a cell whose text does not
        ' start with a number adds 0 to the list.
        Dim sb As New System.Text.StringBuilder
        For Each item As Object In datagrid.SelectedItems
            sb.Append(CLng(Val(item.GetRow.Cells(0).Text)) & ",")
        Next
        ' Drops the trailing comma. The earlier check guarantees at least one id, so for ids 12
        ' and 15 "12,15," becomes "12,15" and the statement ends "where id IN(12,15)".
        sb.Length -= 1
        strSQL = "update " & sINI & " set status_id = -1 where id IN(" & sb.ToString & ")"
        sql_cmd(strSQL, False)


        ' Reruns the selected tree node's query so the grid shows the updated rows.
        grid_refresh()

        ' A single deletion gets no confirmation message, only multiple ones do.
        If anzahl > 1 Then
            MsgBox(anzahl & " Textbausteine gelöscht.")
        End If


    End Sub
    ''' <summary>
    ''' Doctors, patients and users are deactivated with aktiv = 0, while Fachbereich rows are
    ''' deleted outright. Deleting users also removes their T_SETTINGS rows, keyed by the same ids.
    ''' </summary>
    Sub stammdaten_delete()
        Dim text As String, titel As String, entsp As String, strSQL As String, mitarbeiter As Boolean
        Dim anzahl As Integer
        Dim Uni_id As String, sINI As String
        Select Case status
            Case stat.doctor
                sINI = "T_DOCTORS"
                titel = "Empfänger"
                entsp = "Empfänger"
            Case stat.patient
                sINI = "T_PATIENTS"
                titel = "Patient"
                entsp = "Patienten"
            Case stat.fachbereich
                sINI = "T_FACHBEREIT"
                titel = "Fachbereich"
                entsp = "Fachbereiche"
            ' The user view is the only one that checks a right (BV), and it does so before the
            ' selection is examined.
            Case stat.mitarbeiter
                If WSS.BEN.BV = False Then
                    MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Benutzer zu löschen.", "Benutzer löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                sINI = "T_BENUTZER"
                titel = "Mitarbeiter"
                entsp = "Mitarbeiter"
        End Select


        If datagrid.SelectedItems.Count = 0 Then
            MessageBox.Show("Bitte wählen Sie einen " & titel & " aus.", titel & " löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        anzahl = datagrid.SelectedItems.Count
        If anzahl > 1 Then
            text = "Wollen Sie die ausgewählten " & entsp & " löschen?"
        Else
            ' With one row selected, a user named Administrator (in any letter case) stops the
            ' whole action. With several rows selected, the loop below skips that row instead.
            If status = stat.mitarbeiter Then
                Dim value As String = datagrid.SelectedItems(0).GetRow.Cells("kurzname").Text
                If LCase(value) = "administrator" Then
                    MessageBox.Show("Der Benutzer ""Administrator"" darf nicht gelöscht werden.", "Benutzer löschen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            text = "Wollen Sie den ausgewählten " & titel & " löschen?"
        End If

        If MsgBox(text, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        ' For users, an Administrator row is left out of the id list and anzahl drops by one. For
        ' example, three selected rows that include Administrator give anzahl 2 and a list such as
        ' "4,9".
        Dim sb As New System.Text.StringBuilder
        For Each item As Object In datagrid.SelectedItems
            If status = stat.mitarbeiter Then
                Dim kurzname As String = LCase(item.GetRow.Cells("kurzname").Text)
                If kurzname <> "administrator" Then
                    sb.Append(CLng(Val(item.GetRow.Cells(0).Text)) & ",")
                Else
                    anzahl -= 1
                End If
            Else
                sb.Append(CLng(Val(item.GetRow.Cells(0).Text)) & ",")
            End If

        Next
        ' Removes the trailing comma that the loop adds after the last id.
        sb.Length -= 1
        ' The adjusted anzahl selects the IN(...) form for several ids and the "=" form for a
        ' single id.
        If anzahl > 1 Then
            If sINI = "T_FACHBEREIT" Then
                strSQL = "delete from " & sINI & " where id IN(" & sb.ToString & ")"
            Else
                strSQL = "update " & sINI & " set aktiv = 0 where id IN(" & sb.ToString & ")"
            End If

        Else
            If sINI = "T_FACHBEREIT" Then
                strSQL = "delete from " & sINI & " where id = " & sb.ToString
            Else
                strSQL = "update " & sINI & " set aktiv = 0 where id = " & sb.ToString
            End If

        End If
        sql_cmd(strSQL, False)
        ' The user ids that were just deactivated are reused to delete their settings rows.
        If sINI = "T_BENUTZER" Then
            If anzahl > 1 Then
                strSQL = "delete from T_SETTINGS where userID IN (" & sb.ToString & ")"
            Else
                strSQL = "delete from T_SETTINGS where userID = " & sb.ToString
            End If
            sql_cmd(strSQL, False)
        End If

        ' The message reports the adjusted count, so a skipped Administrator row is not included.
        If anzahl > 1 Then
            MsgBox(anzahl & " " & entsp & " gelöscht.")
        End If

    End Sub

    ''' <summary>
    ''' Opens the edit dialog that matches the current view, passing the record id and neu = False.
    ''' The dialog is shown modally, so this routine returns only after it closes.
    ''' </summary>
    Sub stammdaten_edit()
        Dim titel As String, icon As System.Drawing.Icon, xform
        Select Case status
            Case stat.doctor
                titel = "Empfänger"
                icon = doctor_icon.Icon
            Case stat.patient
                titel = "Patient"
                icon = patient_icon.Icon
            Case stat.fachbereich
                titel = "Fachbereich"
                icon = fachbereich_icon.Icon
        End Select

        If datagrid.SelectedItems.Count = 0 Then
            MsgBox("Bitte wählen Sie einen " & titel & " aus.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Select Case status
            Case stat.doctor
                xform = New frm_doctors()
            Case stat.patient
                xform = New frm_patients()
            Case stat.fachbereich
                xform = New frm_fachbereich()
        End Select

        ' The id comes from the grid's current row (GetRow) rather than from SelectedItems, so
        ' with several rows selected the current row decides which record is edited.
        xform.id = datagrid.GetRow.Cells(0).Text
        xform.neu = False
        xform.Icon = icon
        xform.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the same dialogs as stammdaten_edit, but with neu = True and no id, and with the
    ''' view's icon.
    ''' </summary>
    Sub stammdaten_new()
        Dim titel As String, icon As System.Drawing.Icon, xform
        Select Case status
            Case stat.doctor
                icon = doctor_icon.Icon
            Case stat.patient
                icon = patient_icon.Icon
            Case stat.fachbereich
                icon = fachbereich_icon.Icon
        End Select

        Select Case status
            Case stat.doctor
                xform = New frm_doctors()
            Case stat.patient
                xform = New frm_patients()
            Case stat.fachbereich
                xform = New frm_fachbereich()
        End Select

        xform.neu = True

        xform.Icon = icon

        xform.ShowDialog()

    End Sub
#End Region

    ''' <summary>
    ''' Refreshes the grid only when the selected node's Tag contains "select" in any letter case.
    ''' Nodes without such a query leave the grid unchanged.
    ''' </summary>
    Sub grid_refresh()

        Dim node As TreeNode = TreeView1.SelectedNode, strSQL As String, pt As Integer
        Dim Icon As Integer = 1

        ' The variable Icon holds 1 and serves as the InStr start position, so the search covers
        ' the whole lowercased Tag.
        pt = InStr(Icon, LCase(node.Tag), "select")
        If pt <> 0 Then
            strSQL = node.Tag
            update_janusgrid(WSS.access_connection, strSQL, datagrid)
            datagrid.Refresh()
        End If
    End Sub

#Region "Status Change"
    ''' <summary>
    ''' Sets report status bs for the selected reports, or for the currently loaded one. Setting bs
    ''' = 3 requires the BF right, and the formular view or a missing WSS.WSC.CR_ID stops the call
    ''' with a message.
    ''' </summary>
    Sub change_status(ByVal bs As Integer)
        Dim temp_count As Integer, status As Boolean
        Dim CR_page As Integer, CR_item As Integer, anzahl As Integer
        Dim baustein_status As String

        Try
            If Me.status = FrmMain.stat.formular Then
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Status ändern", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If WSS.WSC.CR_ID = 0 Then
                MessageBox.Show("Bitte wählen Sie einen Bericht aus.", "Status ändern", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Only edit-ready from user 
            If bs = 3 Then
                If WSS.BEN.BF = False Then
                    MsgBox("Sie verfügen nicht über die Berechtigung Berichte freizugeben.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If


            ' The first selected row's id (CR_page) and the row count are captured before any
            ' update, so extra_refresh can restore the grid position afterwards.
            If datagrid.SelectedItems.Count > 0 Then CR_page = datagrid.SelectedItems(0).GetRow().Cells(0).Value
            anzahl = datagrid.RowCount

            ' The first pass only loads each selected report and stores the first one's status. It
            ' aborts with a message, before any write, as soon as a later report's status differs.
            If datagrid.Visible = True Then
                'are there any selected items
                If datagrid.SelectedItems.Count > 0 Then
                    For Each item As Object In datagrid.SelectedItems
                        CR_item = item.GetRow().Cells(0).Text
                        Get_Cross_info(CR_item)
                        If baustein_status = 0 Then
                            baustein_status = WSS.WSC.status
                        Else
                            If baustein_status <> WSS.WSC.status Then
                                MsgBox("Die Berichte mussen den gleichen Status haben", MsgBoxStyle.Exclamation)
                                Exit Sub
                            End If
                        End If
                    Next

                End If


                ' The second pass reloads each report so that do_change_status, which uses
                ' WSS.WSC.CR_ID, updates that report. temp_count adds 1 for each successful
                ' update.
                If datagrid.SelectedItems.Count > 0 Then
                    For Each item As Object In datagrid.SelectedItems
                        CR_item = item.GetRow().Cells(0).Text
                        Get_Cross_info(CR_item)
                        temp_count += do_change_status(bs)
                    Next
                    ' This local Boolean shadows the form's status view and records that the
                    ' selected reports were handled.
                    status = True
                End If

            End If


            ' Fallback when the grid produced no update and pan_berichte.Tag is 1: the loaded
            ' report changes only while its status is below 4. For example, status 4 gives the
            ' message and writes nothing.
            If Not status = True And pan_berichte.Tag = 1 Then
                If WSS.WSC.status < 4 Then
                    temp_count += do_change_status(bs)
                    status = True
                Else
                    MsgBox("Der Status" & ber_status(WSS.WSC.status) & " kann nicht mehr geändert werden", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If



            ' The grid is still refreshed through extra_refresh even when no report was chosen.
            If Not status Then
                MsgBox("Bitte wahlen Sie einen Bericht", MsgBoxStyle.Exclamation)
            End If
            extra_refresh(1, CR_page, anzahl)
        Catch ex As Exception
            MsgBox(CR_item.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Bericht Status änderung")
        End Try


    End Sub

    ''' <summary>
    ''' Writes bs as a quoted value into T_CROSS.status for WSS.WSC.CR_ID. It returns 1 when sql_cmd
    ''' returns Nothing and 0 otherwise. When an exception is caught, the function returns the
    ''' Integer default 0.
    ''' </summary>
    Function do_change_status(ByVal bs As Integer) As Integer
        Dim strSQL As New System.Text.StringBuilder, Uni_id As String

        Try
            Uni_id = "T_CROSS"

            'translate the status to data and change the table

            strSQL.Length = 0
            strSQL.Append("update T_CROSS set status = '" & bs & "' where ID = " & WSS.WSC.CR_ID)
            ' The cached status is set only after the update succeeded.
            If sql_cmd(strSQL.ToString, False) IsNot Nothing Then Return 0
            WSS.WSC.status = bs
            Return 1
        Catch ex As Exception
            MsgBox(Uni_id & vbCr & strSQL.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler 2: Bericht Status änderung")
        End Try
    End Function

#End Region

#Region "Menu Sub"
    ''' <summary>
    ''' First resets every toolbar, menu and context-menu entry to a baseline of mostly disabled,
    ''' then enables entries for the current view. Formular entries need WSS.WSF.f_id &gt; 0. Report
    ''' entries need grid rows and WSS.WSC.CR_ID &gt; 0.
    ''' </summary>
    Sub set_menu_items()



        tb1_btn_open.Text = "Neu"
        tb1_btn_edit.Text = "Bearbeiten"
        tb1_btn_delete.Text = "Löschen"
        tb1_btn_open.Enabled = True
        tb1_btn_edit.Enabled = True
        tb1_btn_delete.Enabled = True
        'Init menu
        mnu_formular_bearbeiten.Enabled = False
        mnu_formular_delete.Enabled = False
        mnu_formular_vorschau.Enabled = False
        mnu_formular_drucken.Enabled = False
        mnu_neue_berichte.Enabled = False
        mnu_berichte_bearbeiten.Enabled = False
        mnu_berichte_als_vorlage.Enabled = False
        mnu_berichte_vorschau.Enabled = False
        cmenu_grid.MenuItems(3).Enabled = False
        mnu_berichte_drucken.Enabled = False
        mnu_berichte_delete.Enabled = False
        mnu_berichte_change_status.Enabled = False
        ' Clears every status check first, so the later set_status_menu call leaves only the
        ' current status checked.
        reset_status_menu()

        cm_edit.Enabled = False
        cm_delete.Enabled = False
        cm_als_vorlage.Enabled = False
        cm_status.Enabled = False
        cm_preview.Enabled = False
        cm_new_bericht.Enabled = False
        cm_als_vorlage.Enabled = False
        cm_new.Enabled = True
        cm_add_favorite.Enabled = False
        cm_del_favorite.Enabled = False

        'activate side

        Dim titel As String = "", entspechung As String = ""
        Select Case status
            Case stat.formular
                cm_new_bericht.Enabled = True
                cm_preview.Enabled = True

                entspechung = "Formular"
                titel = "Neues"
                tb1_btn_vorschau.Enabled = True
                tb1_btn_print.Enabled = True
                If WSS.WSF.f_id > 0 Then
                    mnu_formular_bearbeiten.Enabled = True
                    mnu_formular_delete.Enabled = True
                    mnu_formular_vorschau.Enabled = True
                    mnu_formular_drucken.Enabled = True
                    mnu_neue_berichte.Enabled = True
                    cm_add_favorite.Enabled = True
                    cm_del_favorite.Enabled = True

                    cm_new.Enabled = True
                    cm_edit.Enabled = True
                    cm_delete.Enabled = True
                End If
            Case stat.bericht
                entspechung = "Bericht"
                titel = "Neuer"
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False
                If datagrid.RowCount > 0 Then
                    cm_preview.Enabled = True
                    tb1_btn_vorschau.Enabled = True
                    tb1_btn_print.Enabled = True

                    If WSS.WSC.CR_ID > 0 Then
                        mnu_neue_berichte.Enabled = True
                        mnu_berichte_bearbeiten.Enabled = True
                        mnu_berichte_als_vorlage.Enabled = True
                        cm_als_vorlage.Enabled = True
                        mnu_berichte_vorschau.Enabled = True
                        cmenu_grid.MenuItems(3).Enabled = True
                        mnu_berichte_drucken.Enabled = True
                        mnu_berichte_delete.Enabled = True
                        cm_new.Enabled = True
                        cm_edit.Enabled = True
                        cm_delete.Enabled = True
                        ' Status entries are offered only while lbl_msg is hidden, and only then
                        ' is the current status marked.
                        If lbl_msg.Visible = False Then
                            mnu_berichte_change_status.Enabled = True
                            cm_status.Enabled = True
                            set_status_menu()
                        End If

                    End If
                End If
            Case stat.mitarbeiter
                entspechung = "Mitarbeiter"
                titel = "Neuer"
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False
                tb1_btn_open.Enabled = True
                tb1_btn_edit.Enabled = True
                tb1_btn_delete.Enabled = True

                cm_new.Enabled = True
                cm_edit.Enabled = True
                cm_delete.Enabled = True
            Case stat.doctor
                cm_new_bericht.Enabled = True
                entspechung = "Empfänger"
                titel = "Neuer"
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False

                cm_new.Enabled = True
                cm_edit.Enabled = True
                cm_delete.Enabled = True
            Case stat.patient
                cm_new_bericht.Enabled = True
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False
                entspechung = "Patient"
                titel = "Neuer"

                cm_new.Enabled = True
                cm_edit.Enabled = True
                cm_delete.Enabled = True
            Case stat.textbaustein
                entspechung = "Textbaustein"
                titel = "Neuer"
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False

                cm_new.Enabled = True
                cm_edit.Enabled = True
                cm_delete.Enabled = True
            Case stat.fachbereich
                entspechung = "Fachbereich"
                titel = "Neuer"
                tb1_btn_vorschau.Enabled = False
                tb1_btn_print.Enabled = False

                cm_new.Enabled = True
                cm_edit.Enabled = True
                cm_delete.Enabled = True
        End Select

        ' Builds the caption from the two parts. For example, the bericht view gives "Neuer
        ' Bericht", and an unlisted view leaves both parts empty.
        tb1_btn_open.ToolTipText = titel & " " & entspechung
        tb1_btn_open.Text = tb1_btn_open.ToolTipText


    End Sub

    ''' <summary>
    ''' Clears the checks on both the main menu and the context menu, so the two always agree.
    ''' </summary>
    Sub reset_status_menu()
        mnu_status_1.Checked = False
        mnu_status_2.Checked = False
        mnu_status_3.Checked = False
        mnu_status_4.Checked = False

        cm_status_1.Checked = False
        cm_status_2.Checked = False
        cm_status_3.Checked = False
        cm_status_4.Checked = False


    End Sub

    ''' <summary>
    ''' Statuses 1 to 4 check the matching main-menu and context-menu pair, and any other value
    ''' checks nothing. The routine adds checks without removing any, so reset_status_menu has to
    ''' run first.
    ''' </summary>
    Sub set_status_menu()
        Select Case WSS.WSC.status
            Case 1
                mnu_status_1.Checked = True
                cm_status_1.Checked = True
            Case 2
                mnu_status_2.Checked = True
                cm_status_2.Checked = True
            Case 3
                mnu_status_3.Checked = True
                cm_status_3.Checked = True
            Case 4
                mnu_status_4.Checked = True
                cm_status_4.Checked = True
        End Select
    End Sub


    ''' <summary>
    ''' Loads the report with the given id, then its form. The order matters because the form id is
    ''' read from the WSS.WSC that Get_Cross_info has just filled. A Nothing tag does nothing, and a
    ''' non-numeric tag makes CInt throw, which is caught and shown.
    ''' </summary>
    Private Sub Fill_bericht_info(ByVal tag As String)
        Try
            If Not tag Is Nothing Then
                'fill BerInfo needed for some function
                Get_Cross_info(CInt(tag.ToString))
                Get_Formular_info(WSS.WSC.f_id)

            End If
        Catch ex As Exception
            MsgBox(tag & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Bericht Info")
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Loads form info for the id in tag and does nothing when tag is Nothing. Since there is no
    ''' Try, a non-numeric tag's CInt exception passes to the caller.
    ''' </summary>
    Private Sub Fill_formular_info(ByVal tag As String)
        If Not tag Is Nothing Then

            Get_Formular_info(CInt(tag.ToString))

        End If

    End Sub

End Class
