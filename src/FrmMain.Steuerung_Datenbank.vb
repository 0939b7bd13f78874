' Routes the main form's toolbar actions (new, edit, delete, preview, layout save, print, favorite
' flag) to the editor or delete routine for the data kind held in Me.status. It then refreshes the
' grid and selects the affected record again. Each action method returns the ID from column 0 of
' the selected row, and extra_refresh uses that ID together with the row count taken before the
' action. The same form part also adds quick-access buttons to the button bar and stores them in
' T_SETTINGS. It lets the user switch or inspect the Access database and lists other machines that
' have that database open, found through an ADO provider schema.
Imports Janus.Windows.GridEX
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Data.OleDb
Imports ADODB
Imports EndUserDesigner.DB_Connection

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ' aktuell bearbeiteter Status

    ' aktuelle Bewegung: Update oder Neuanlage ?
    Enum mode
        do_new = 1
        do_edit = 2
    End Enum

    ' aktuelle Datenart
    Enum stat
        formular = 1
        fachbereich = 2
        bericht = 3
        mitarbeiter = 4
        doctor = 5
        patient = 6
        textbaustein = 7
    End Enum

    Private Sub add_buttonbar_button(ByVal text As String, _
                                     ByVal group As String, _
                                     ByVal fullpath As String, _
                                     ByVal img_index As Integer)
        ' An empty path adds nothing. A group key missing from ButtonBar1.Groups throws, and the
        ' catch reports the arguments in a message box.
        If fullpath = "" Then Exit Sub
        Try
            Dim new_button As Janus.Windows.ButtonBar.ButtonBarItem = New Janus.Windows.ButtonBar.ButtonBarItem()
            ButtonBar1.Groups(group).Items.Add(new_button)

            With new_button
                ' Every added item gets the same Key; the path in Tag is what identifies the
                ' button.
                .Key = "Item1"
                .Text = text
                .Image = zugriff_imagelist.Images(img_index)
                .SmallImageIndex = img_index
                .Tag = fullpath
            End With

            ' Marks the button bar as modified so its changed contents can be noticed elsewhere.
            Me.butbar_changed = True
        Catch exc As Exception
            MsgBox(text & vbCr & group & vbCr & fullpath & vbCr & img_index & vbCr & _
                 exc.Message & vbCr & exc.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: button einfügen")
        End Try
    End Sub

    Private Sub save_zugriff(ByVal text As String, _
                             ByVal fullpath As String, _
                             ByVal img_index As Integer)
        Try
            ' Values in column order: user ID, caption, path, image index, the same order as the
            ' positional INSERT in OLD_save_zugriff.
            Dim tmp_arr As New ArrayList
            tmp_arr.Add(BEN.ID)
            tmp_arr.Add(text)
            tmp_arr.Add(fullpath)
            tmp_arr.Add(img_index)
            db_functions.AddNew_Generic_Record("T_SETTINGS", tmp_arr, False)

        Catch exc As Exception
            MsgBox(BEN.ID & vbCr & text & vbCr & fullpath & vbCr & img_index & vbCr & _
                  exc.Message & vbCr & exc.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                  "Fehler: Schnellzugriff speichern")
        End Try

    End Sub

    ''' <summary>
    ''' Builds an INSERT without a column list, so the values map to T_SETTINGS columns by position;
    ''' single quotes in the text fields are doubled so they stay inside the SQL string literals.
    ''' </summary>
    Private Sub OLD_save_zugriff(ByVal text As String, _
                               ByVal fullpath As String, _
                               ByVal img_index As Integer)
        Dim sql As String
        Try

            Dim fld_sqlname As New System.Text.StringBuilder
            fld_sqlname.Length = 0
            fld_sqlname.Append("( ")

            fld_sqlname.Append(BEN.ID & ",")
            fld_sqlname.Append("'" & Replace(text, "'", "''") & "',")
            fld_sqlname.Append("'" & Replace(fullpath, "'", "''") & "',")
            fld_sqlname.Append(img_index)

            fld_sqlname.Append(" )")

            sql = "INSERT INTO T_SETTINGS VALUES " & fld_sqlname.ToString
            sql_cmd(sql, False)

        Catch exc As Exception
            MsgBox(sql & vbCr & _
                  exc.Message & vbCr & exc.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                  "Fehler: Schnellzugriff speichern")
        End Try

    End Sub

#Region " Steuerung "


    ''' <summary>
    ''' The clicked button's ImageIndex doubles as the action code for do_buttonbar_action.
    ''' </summary>
    Private Sub tb1_ButtonClick( _
            ByVal sender As Object, _
            ByVal e As DotNetWidgets.DotNetToolbarItemClickEventArgs) Handles tb1.ButtonClick
        Dim tb As DotNetWidgets.DotNetToolbarButtonItem
        tb = e.Button
        Me.do_buttonbar_action(tb.ImageIndex)

    End Sub

    ''' <summary>
    ''' Codes: 0 new, 1 edit, 2 delete, 3 preview, 5 save layout, 6 print, 7/8 set or clear
    ''' favorite; any other code runs only the refresh. memo_id stays 0 for 5 and 6.
    ''' </summary>
    Private Sub do_buttonbar_action(ByVal index As Integer)
        table_changed = False
        Dim memo_id As Integer
        ' Row count before the action, so extra_refresh can tell whether rows were added or
        ' removed.
        Dim old_count As Integer = datagrid.RowCount
        Select Case index
            Case 0 ' Neu
                memo_id = tb1_new()
            Case 1 ' Bearbeiten
                memo_id = (tb1_update)
            Case 2 ' Löschen
                memo_id = (tb1_delete)
            Case 3 'preview
                memo_id = tb1_preview()
            Case 5
                Me.save_layout()
            Case 6
                Me.print_layout()
            Case 7
                memo_id = tb1_handle_favorite("True")
            Case 8
                memo_id = tb1_handle_favorite("False")
        End Select
        ' The employee view rebuilds the tree after every action, since the action may have
        ' changed employee data.
        If Me.status = stat.mitarbeiter Then
            Me.init_treeview()
        End If


        extra_refresh(index, memo_id, old_count)

        datagrid.Select()

    End Sub

    ''' <summary>
    ''' Reports print only when WSC.status is 1, 2 or 4. retval is reset to 0 before the Drucken
    ''' dialog, so a dialog that leaves it at 0 cancels printing.
    ''' </summary>
    Private Sub print_layout()
        If WSC Is Nothing Then Exit Sub
        Select Case Me.status
            Case stat.bericht
                Select Case WSC.status
                    Case 1, 2, 4

                        Dim druck As New Drucken
                        WSC.retval = 0
                        druck.ShowDialog()
                        druck.Dispose()
                        If WSC.retval = 0 Then Exit Sub
                        db_functions.Print_Report(True, True)

                End Select

            Case stat.formular
                db_functions.Print_Formular(True, True)
        End Select
    End Sub
    ''' <summary>
    ''' Compares the stored layout snapshot with the grid's current LayoutData and saves only on a
    ''' difference. It then replaces the snapshot so that a second click without changes writes
    ''' nothing.
    ''' </summary>
    Private Function save_layout()
        Dim str_name As String
        'Layout prüfen und abspeichern
        If Me.loaded_layout.ToString <> Me.datagrid.LayoutData Then
            str_name = Me.get_status_name
            Call save_grid_layout(datagrid, str_name)
            Me.loaded_layout.Length = 0
            Me.loaded_layout.Append(Me.datagrid.LayoutData.ToString)
        End If
    End Function
    ''' <summary>
    ''' Returns the selected row's ID, or 0 on an empty grid, so the refresh can return to that row
    ''' when no record was added. Fachbereich records need the BEN.FB right.
    ''' </summary>
    Private Function tb1_new() As Integer

        If datagrid.RecordCount > 0 Then
            If Not datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then
                tb1_new = datagrid.SelectedItems(0).GetRow.Cells(0).Value
            End If
        End If


        Select Case status

            Case stat.bericht
                Call Call_Report_Editor(True)

            Case stat.fachbereich, stat.doctor, stat.patient
                If status = stat.fachbereich AndAlso Not BEN.FB Then
                    MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Fachbereiche zu bearbeiten.", "Fachbereich bearbeiten", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
                stammdaten_new()

            Case stat.formular
                ' A group_id of 0 is replaced by 1 before the designer opens for a new form.
                If WSF.group_id = 0 Then WSF.group_id = 1
                Call call_Designer(mode.do_new)

            Case stat.textbaustein
                Call call_textbaustein_editor(mode.do_new)

            Case stat.mitarbeiter
                Call call_mitarbeiter_editor(mode.do_new)


        End Select


    End Function


    ''' <summary>
    ''' Returns the selected row's ID as Object. On an empty grid or an empty ID cell it returns
    ''' Nothing, which becomes 0 in memo_id.
    ''' </summary>
    Private Function tb1_update()


        If datagrid.RecordCount = 0 Then Exit Function
        If datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then Exit Function


        tb1_update = CInt(datagrid.SelectedItems(0).GetRow.Cells(0).Value)

        Select Case status

            Case stat.bericht
                Call Call_Report_Editor(False)

            Case stat.fachbereich, stat.doctor, stat.patient
                If status = stat.fachbereich AndAlso Not BEN.FB Then
                    MessageBox.Show("Sie verfügen nicht über die notwendigen Rechte, um Fachbereiche zu bearbeiten.", "Fachbereich bearbeiten", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
                stammdaten_edit()


            Case stat.formular
                call_Designer(mode.do_edit)

            Case stat.textbaustein
                Call call_textbaustein_editor(mode.do_edit)

            Case stat.mitarbeiter
                Call call_mitarbeiter_editor(mode.do_edit)


        End Select

    End Function


    ''' <summary>
    ''' Employees go through the shared master-data delete here, while new and edit open their own
    ''' editor.
    ''' </summary>
    Private Function tb1_delete()
        If datagrid.RecordCount = 0 Then Exit Function
        If datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then Exit Function

        tb1_delete = CInt(datagrid.SelectedItems(0).GetRow.Cells(0).Value)

        Select Case status

            Case stat.bericht
                Call delete_berichte()

            Case stat.fachbereich, stat.mitarbeiter, stat.doctor, stat.patient

                stammdaten_delete()

            Case stat.formular
                delete_formular()

            Case stat.textbaustein
                textbaustein_delete()

        End Select

    End Function
    ''' <summary>
    ''' The flag text ("True" or "False") is placed literally into an UPDATE of t_formular.favoriten
    ''' for each selected row, using column 0's cell text as F_ID. Returns the first selected row's
    ''' ID for reselection.
    ''' </summary>
    Private Function tb1_handle_favorite(ByVal flag As String) As Object
        Dim id, sql_cmd As String
        If datagrid.SelectedItems.Count = 0 Then Exit Function
        For Each row As Object In datagrid.SelectedItems
            id = row.GetRow.Cells(0).Text
            sql_cmd = "update t_formular set favoriten = " & flag & " where F_ID = " & id
            db_functions.sql_cmd(sql_cmd, False)
        Next
        Return datagrid.SelectedItems(0).GetRow.Cells(0).Value
    End Function
    ''' <summary>
    ''' Only reports and forms have a preview; other kinds just return the selected ID.
    ''' </summary>
    Private Function tb1_preview() As Integer

        If datagrid.RecordCount = 0 Then Exit Function
        If datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then Exit Function

        tb1_preview = datagrid.SelectedItems(0).GetRow.Cells(0).Value

        Select Case status

            Case stat.bericht
                Call preview_berichte(True)

            Case stat.formular
                Call preview_formular(True)

        End Select

    End Function

    Public Sub extra_refresh(ByVal index As Integer, ByVal memo_id As Integer, _
            ByVal rec_count As Integer)

        Dim sql As String

        ' Lets pending window messages run before the connection check and grid reload.
        Application.DoEvents()
        New_Connection(False) ' connection ok ?

        Call grid_refresh() 'refreshen

        ' After "new", a larger row count means a record was added. Its ID is taken as MAX(ID)
        ' over the SQL stored in the selected tree node's Tag, used as a subquery, e.g. 10 rows
        ' before and 11 after.
        If index = 0 Then
            If rec_count < datagrid.RowCount Then
                sql = "SELECT MAX(ID) FROM (" & TreeView1.SelectedNode.Tag & ")"
                memo_id = one_shot_query(sql, False)
            End If
        End If

        ' Skips the search only when a delete really removed rows (10 before, 9 after). A
        ' cancelled delete (10 and 10) or any other action selects the row with ID memo_id again.
        If index <> 2 Or rec_count = datagrid.RowCount Then
            Dim filter_cond As GridEXFilterCondition = New _
                              GridEXFilterCondition(datagrid.RootTable.Columns(0), _
                              ConditionOperator.Equal, memo_id)

            datagrid.FindAll(filter_cond)
        End If

    End Sub

#End Region

#Region " Database Handling "

    Private Sub mnu_network_db_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_network_db.Click

        Call Get_Network_Database()


    End Sub

    ''' <summary>
    ''' Does nothing if Choose_Database returns False. Otherwise it tests the connection and, unless
    ''' Quit was set, shows the new path. In both cases it disposes the form and ends the process,
    ''' so the new database is used only after a restart.
    ''' </summary>
    Private Sub Get_Network_Database()
        Try
            If Choose_Database() = True Then
                Call Test_Connection()

                If Not Quit Then
                    Dim buffer As String = "Die neue Datenbank ist" & vbCrLf & vbCrLf & AccessDB _
                               & vbCrLf & vbCrLf
                    buffer = buffer & "Bitte starten Sie die Anwendung neu."

                    MsgBox(buffer, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                            "Neue Datenbank")
                End If

                Dispose()
                End
            End If


        Catch exc As Exception
            MsgBox(exc.Message & vbCr & exc.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                       "Fehler: Netzwerk Datenbank wählen")
        End Try

    End Sub

    Private Sub mnu_db_info_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_db_info.Click
        Dim buffer As String = "Die aktuelle Datenbank ist" & vbCrLf & vbCrLf & AccessDB & "."

        MsgBox(buffer, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                    "Datenbank Info")

    End Sub

    ''' <summary>
    ''' Opens its own ADO connection and reads a provider-specific schema selected by the GUID;
    ''' field 0 of each row holds a machine name. On any exception it shows a message and returns
    ''' Nothing.
    ''' </summary>
    Public Function ReturnDatabaseUsers() As Hashtable
        Dim hash As New Hashtable
        Dim user_temp As String
        Dim user As String = Environment.MachineName

        Try
            Dim cnADO As New ADODB.Connection
            Dim rsADO As ADODB.Recordset
            Dim UsrGuid As String = "{947bb102-5d43-11d1-bdbf-00c04fb92675}"

            cnADO.Open(access_connstring)
            rsADO = cnADO.OpenSchema(ADODB.SchemaEnum.adSchemaProviderSpecific, , UsrGuid)

            Do While rsADO.EOF = False

                user_temp = (Trim(CStr(rsADO.Fields(0).Value)))

                ' Rows for this machine are skipped by a case-insensitive comparison. Other names
                ' lose their last character before becoming keys, and the Hashtable keeps each
                ' name once.
                If StrComp(user_temp.ToString, user, CompareMethod.Text) <> 0 Then
                    Dim user_key As String = user_temp.Substring(0, Len(user_temp) - 1)
                    If Not hash.ContainsKey(user_key) Then
                        hash.Add(user_key, Nothing)
                    End If
                End If
                rsADO.MoveNext()
            Loop

            rsADO.Close()
            cnADO.Close()

            rsADO = Nothing
            cnADO = Nothing

            Return (hash)

        Catch exc As Exception
            MsgBox(exc.Message & vbCr & exc.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                   "Fehler: Datenbank schon verwendet")
        End Try


    End Function

    ''' <summary>
    ''' A Nothing result from ReturnDatabaseUsers counts as no other users and returns False.
    ''' Otherwise the names are listed in a warning before returning True.
    ''' </summary>
    Public Function Test_Multiple_Users() As Boolean
        ' if the db is already used by another user
        ' returns true
        Dim hash As New Hashtable

        hash = ReturnDatabaseUsers()

        If Not hash Is Nothing AndAlso hash.Count > 0 Then
            Dim buffer As New System.Text.StringBuilder
            Dim foo As String

            buffer.Append("Die Datenbank ist von einer anderen Benutzer verwendet:" & vbCr)
            For Each foo In hash.Keys
                buffer.Append(foo.ToString & vbCr)
            Next
            buffer.Append("Bitte schließen alle Dortebex Berichte" & vbCr)
            buffer.Append("Applikationen, und wiederholen Sie den Vorgang." & vbCr)

            MsgBox(buffer.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                     )
            Return (True)
        Else
            Return (False)
        End If
    End Function

#End Region

End Class
