''' <summary>
''' Checks whether an update database carries a newer structure or content version than the working
''' database, and applies the difference. check_update reads both version pairs through
''' get_info_versions and, when either is newer and the database is free, locks the update file
''' around the frm_update dialog. update_structure replays the stored SQL commands for each missing
''' structure version. update_content copies missing rows table by table, using the ds_formular and
''' ds_fieldef sets that set_dataset must have filled beforehand. Every read from the update
''' database switches WSS.connstring to WSS.update_connstring and back to WSS.access_connstring, so
''' later statements run against the working database. Progress messages collect in log_text and are
''' shown in frm_log_list.
''' </summary>
Public Class cls_update
    ''' <summary>
    ''' Filled by append_text, cleared at the start of update_content and update_structure, and
    ''' copied to frm_log_list when they finish.
    ''' </summary>
    Private Shared log_text As New System.Text.StringBuilder
    ''' <summary>
    ''' Active forms (F_ID &gt; 0, Aktiv &gt; 0) from the update database; update_T_FORMULAR_NEW
    ''' changes F_ID and favoriten in these rows in place before inserting them.
    ''' </summary>
    Public Shared ds_formular As New DataSet
    ''' <summary>
    ''' Forms of the working database, including inactive ones, loaded by sync_formular_guid to find
    ''' rows without a GUID.
    ''' </summary>
    Public Shared ds_formular_target As New DataSet
    ''' <summary>
    ''' Field definitions from the update database, sorted by rep_table; update_T_FORMULAR_NEW
    ''' renames their REP_TABLE in place, and update_T_FIELDEF_NEW relies on the sort order.
    ''' </summary>
    Public Shared ds_fieldef As New DataSet
    ''' <summary>
    ''' Receives the collected log text at the end of update_content and update_structure.
    ''' </summary>
    Public Shared frm_log_list As TextBox
    ''' <summary>
    ''' Set to True by update_structure on any failed command or exception; nothing in this class
    ''' sets it back to False.
    ''' </summary>
    Public Shared update_error As Boolean
    ''' <summary>
    ''' Holds the title of the installed form just before frm_update_question is shown.
    ''' </summary>
    Public Shared formular_name As String
    ''' <summary>
    ''' When True, update_T_FORMULAR_NEW skips the question dialog and uses the current
    ''' install_formular value for every newer form.
    ''' </summary>
    Public Shared alle_formular_flag As Boolean
    ''' <summary>
    ''' Read after the question dialog closes; when True, the newer form replaces the installed one.
    ''' </summary>
    Public Shared install_formular As Boolean

    ''' <summary>
    ''' Caches the update database's active forms and field definitions for sync_formular_guid,
    ''' update_T_FORMULAR_NEW and update_T_FIELDEF_NEW, then restores the working connection string.
    ''' </summary>
    Public Shared Function set_dataset()
        WSS.connstring = WSS.update_connstring
        Dim sql As String

        sql = "select * from T_FORMULAR WHERE F_ID > 0 AND Aktiv > 0"
        ds_formular = get_dataset(sql, ds_formular)

        ' The rep_table order lets update_T_FIELDEF_NEW query once per group of equal rep_table
        ' values.
        sql = "select * from T_FIELDEF ORDER BY rep_table"
        ds_fieldef = get_dataset(sql, ds_fieldef)

        WSS.connstring = WSS.access_connstring
    End Function

    ''' <summary>
    ''' Returns -1 when an update is needed but the database is in use, and 1 after the update
    ''' dialog was shown; when the update file is missing or no version is newer, the function ends
    ''' without Return and yields 0.
    ''' </summary>
    Public Shared Function check_update() As Integer
        Dim msg As String
        Dim frm As frm_update

        ' Dir returns an empty string when the update database file does not exist, so no version
        ' check happens then.
        If Dir(WSS.UpdateDB) <> "" Then
            get_info_versions()
            ' Val compares the versions as numbers; for example, content "4" against "3" starts an
            ' update even if the structure versions are equal.
            If Val(WSS.UPD.content_update) > Val(WSS.UPD.content_db) Or Val(WSS.UPD.version_update) > Val(WSS.UPD.version_db) Then
                If WSS.Update_Possible = False Then
                    msg = "Ein Datenbank Aktualisierung ist notwendig." & vbCr
                    msg = msg & "Die Datenbank wird aber von einer anderen" & vbCr
                    msg = msg & "Benutzer verwendet. Bitte schließen alle Dortebex Berichte" & vbCr
                    msg = msg & "Applikationen, und wiederholen Sie den Vorgang." & vbCr
                    MsgBox(msg, MsgBoxStyle.Exclamation)
                    Return -1
                End If
                ' The lock is held only while the modal dialog is open and is released as soon as
                ' it closes.
                WSS.Lock_Updating_File()
                frm = New frm_update
                frm.ShowDialog()
                WSS.Unlock_Updating_File()
                ' The success message depends on WSS.Update_OK after the dialog, but the return
                ' value is 1 either way.
                If WSS.Update_OK = True Then
                    MsgBox("Update erfolgreich beendet", MsgBoxStyle.Information)
                End If
                Return 1

            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the four WSS.UPD version fields: first both values from the update database, then,
    ''' after switching back, both from the working database. Each query reads t_version through
    ''' one_shot_query.
    ''' </summary>
    Private Shared Function get_info_versions()
        Dim sql As String

        Try
            WSS.connstring = WSS.update_connstring

            sql = "select db_version from t_version"
            WSS.UPD.version_update = one_shot_query(sql, False)
            sql = "select content_version from t_version"
            WSS.UPD.content_update = one_shot_query(sql, False)

            WSS.connstring = WSS.access_connstring

            sql = "select db_version from t_version"
            WSS.UPD.version_db = one_shot_query(sql, False)
            sql = "select content_version from t_version"
            WSS.UPD.content_db = one_shot_query(sql, False)

        Catch ex As Exception
            MsgBox(sql.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, _
             "Fehler: Datenbankversion überprüfen")
        End Try
    End Function

    ''' <summary>
    ''' Runs the content steps in a fixed order. update_T_FORMULAR_NEW must come before
    ''' update_T_FIELDEF_NEW because it renames REP_TABLE values in ds_fieldef, and those renamed
    ''' rows are what the field-definition step inserts.
    ''' </summary>
    Public Shared Function update_content()
        log_text.Length = 0
        WSS.New_Connection(False)

        update_T_TXB()
        ' The GUID sync runs only when the update's content version equals 3.
        If WSS.UPD.content_update = 3 Then
            sync_formular_guid()
        End If
        update_T_FORMULAR_NEW()
        update_T_FIELDEF_NEW()
        update_T_GUID_TXB()
        update_T_TXB_PAKETE()
        update_T_ZUORDNUNG()
        frm_log_list.Text = log_text.ToString
    End Function

    ''' <summary>
    ''' Two passes. The first copies each update form's F_GUID onto the working form with the same
    ''' F_ID. The second gives every working form whose F_GUID is still null either the GUID of an
    ''' update form with the same title or a fresh GUID. For example, working form 7 titled "A" with
    ''' a null GUID takes GUID g from the update form "A"; with no title match it gets a new random
    ''' GUID.
    ''' </summary>
    Public Shared Function sync_formular_guid()
        ' first set F_GUID
        Dim sql As New System.Text.StringBuilder
        For Each order As DataRow In cls_update.ds_formular.Tables(0).Rows
            sql.Length = 0
            ' A null F_GUID in the update row is written as an empty string by sql_text, not as
            ' null, so the second pass leaves that form alone.
            sql.Append("update T_FORMULAR set F_GUID = '" & sql_text(order("F_GUID")) & "' where F_ID = " & order("F_ID"))
            db_functions.sql_cmd(sql.ToString, False)
        Next

        ' set new guids to orig from empty
        sql.Length = 0
        sql.Append("select * from T_FORMULAR WHERE F_ID > 0")
        ds_formular_target = db_functions.get_dataset(sql.ToString, ds_formular_target)

        Dim guid As New System.Text.StringBuilder
        For Each order_target As DataRow In cls_update.ds_formular_target.Tables(0).Rows
            If order_target("F_GUID") Is System.DBNull.Value Then
                guid.Length = 0
                ' The random GUID is the default and is replaced only when a title match is found
                ' below.
                guid.Append(System.Guid.NewGuid.ToString)
                For Each order As DataRow In cls_update.ds_formular.Tables(0).Rows
                    If order("title") = order_target("title") Then
                        guid.Length = 0
                        guid.Append(order("F_GUID"))
                        Exit For
                    End If
                Next
                sql.Length = 0
                sql.Append("UPDATE T_FORMULAR set F_GUID = '" & sql_text(guid.ToString) & "' WHERE F_ID = " & order_target("F_ID"))
                db_functions.sql_cmd(sql.ToString, False)
            End If
        Next

    End Function

    ''' <summary>
    ''' Replays the structure commands for every version from version_db + 1 to version_update on
    ''' the working database. For example, db version 5 and update version 7 run the commands stored
    ''' for 6 and then for 7, each group in ID order. When version_db is not below version_update,
    ''' the loop does nothing.
    ''' </summary>
    Public Shared Function update_structure()
        log_text.Length = 0
        Dim sql As String
        Try
            WSS.New_Connection(False)

            Dim table As String = "T_SQL"
            Dim ds_sql As New DataSet

            ' CInt works here because the version strings hold numbers; a non-numeric value would
            ' throw and end in the Catch block.
            For i As Integer = CInt(WSS.UPD.version_db + 1) To CInt(WSS.UPD.version_update)
                WSS.connstring = WSS.update_connstring
                sql = "select SQL_COMMAND From " & table & " WHERE DB_VERSION = " & i & " ORDER BY ID"
                ds_sql = get_dataset(sql, ds_sql)
                WSS.connstring = WSS.access_connstring
                For Each order As DataRow In ds_sql.Tables(0).Rows
                    sql = order("SQL_COMMAND")
                    ' An empty return string counts as success; a failed command is logged and
                    ' flagged, and the loop goes on with the next command.
                    Dim err As String = db_functions.sql_cmd(sql, True)
                    If err = "" Then
                        append_text("Struktur befehl: " & sql & " erfolgreich")
                    Else
                        cls_update.update_error = True
                        append_text("Fehler: " & sql & " " & err)
                    End If
                Next
            Next

            frm_log_list.Text = log_text.ToString

        Catch ex As Exception
            cls_update.update_error = True
            append_text("Struktur update fehler: " & ex.Message)
            MsgBox(sql.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, _
                    "Fehler: Struktur update" & sql.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Copies text blocks that exist in the update database but not in the working database, keyed
    ''' by ID.
    ''' </summary>
    Private Shared Function update_T_TXB()
        Dim table As String = "T_TXB"
        Dim sql As String = "select * from " & table
        Dim ds As New DataSet
        Dim orig As New ArrayList
        Try
            'get the textbaustein from the documentation
            WSS.connstring = WSS.update_connstring
            ds = get_dataset(sql, ds)
            WSS.connstring = WSS.access_connstring

            For Each row As DataRow In ds.Tables(0).Rows
                'make ID to ID - WSS.MinID where ID > minID
                If row("ID") > WSS.MinID Then
                    row("ID") = row("ID") - WSS.MinID
                End If
                'find records where IDs are not in WSDBS
                sql = "select ID from " & table & " where ID = " & row("ID")
                ' A result of 0 is taken to mean no working row has that ID.
                Dim co As Integer = one_shot_query(sql, False)

                'now is the count of the return == 0 means that
                'there is no such record in the WSDBS. No so,
                'we add what is missing from XXDB to WSDBS
                If co = 0 Then
                    append_text("Textbaustein: " & row("name") & " - " & row("description"))
                    orig.Clear()
                    ' All column values are copied in column order, including the shifted ID,
                    ' because the row itself was changed above.
                    For i As Integer = 0 To row.Table.Columns.Count - 1
                        orig.Add(row(i))
                    Next
                    AddNew_Generic_Record(table, orig, False)
                End If
            Next
            ds.Dispose()
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Matches forms by F_ID: missing forms are inserted, and existing ones are rewritten only when
    ''' no t_cross row refers to them.
    ''' </summary>
    Private Shared Function update_T_FORMULAR()
        Dim table As String = "T_FORMULAR"
        Dim sql As String = "select * from " & table & " WHERE F_ID > 0 AND Aktiv > 0"
        Dim ds As New DataSet

        Try

            WSS.connstring = WSS.update_connstring
            ds = get_dataset(sql, ds)
            WSS.connstring = WSS.access_connstring

            For Each order As DataRow In ds.Tables(0).Rows
                ' ID modification mus be made onley for inter-formulare
                If WSS.intern_use = False AndAlso order("F_ID") > WSS.MinID Then
                    order("F_ID") = order("F_ID") - WSS.MinID
                End If

                sql = "select F_ID from " & table & " where F_ID = " & order("F_ID")
                Dim x As Integer = one_shot_query(sql, False)
                If x = 0 Then
                    add_new_formular(table, order)
                Else
                    sql = "select ID from t_cross where F_ID = " & order("F_ID")
                    x = one_shot_query(sql, False)
                    If x = 0 Then
                        update_old_formular(table, order)
                    End If
                End If
            Next
            ds.Dispose()
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function
    ''' <summary>
    ''' Matches the cached update forms to working forms by F_GUID. Unknown forms are inserted with
    ''' F_ID raised by 1000. Known forms with a higher HANDLERVERSION replace the active installed
    ''' one once the user, or alle_formular_flag, allows it. Because ds_formular and ds_fieldef rows
    ''' are changed in place, running this again without reloading through set_dataset would shift
    ''' the same IDs again.
    ''' </summary>
    Private Shared Function update_T_FORMULAR_NEW()
        Dim table As String = "T_FORMULAR"
        Dim sql As String
        Dim tmp_fid As String
        Dim result As String
        Dim HandlerVersion As Integer

        Try

            For Each row_orig As DataRow In cls_update.ds_formular.Tables(0).Rows
                HandlerVersion = CType(row_orig("HANDLERVERSION"), Integer)
                sql = "select F_GUID from " & table & " where F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                result = one_shot_query(sql, False)
                ' An empty result means no working form has this GUID.
                If result Is System.DBNull.Value Or result = "" Then
                    tmp_fid = CStr(row_orig("F_ID"))
                    ' Example: update form 12 becomes 1012, and the field definitions for
                    ' BERICHT_12 are renamed to BERICHT_1012 so they follow the new form.
                    row_orig("F_ID") = row_orig("F_ID") + 1000

                    For Each row_fields As DataRow In cls_update.ds_fieldef.Tables(0).Rows
                        If row_fields("REP_TABLE") = "BERICHT_" & tmp_fid Then
                            row_fields("REP_TABLE") = "BERICHT_" & row_orig("F_ID")
                        End If
                    Next
                    add_new_formular(table, row_orig)
                Else
                    sql = "select HANDLERVERSION from T_FORMULAR where AKTIV = 1 AND F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                    Dim version As Integer = one_shot_query(sql, False)
                    ' Only a strictly higher handler version than the active installed form
                    ' triggers a replacement; an equal or lower version is skipped.
                    If HandlerVersion > version Then
                        If alle_formular_flag = False Then
                            sql = "select TITLE from T_FORMULAR where AKTIV = 1 AND F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                            cls_update.formular_name = one_shot_query(sql, False)
                            Dim frm As New frm_update_question()
                            frm.ShowDialog()
                            ' DoEvents lets the window repaint after the modal question closes and
                            ' before the long insert work starts.
                            Application.DoEvents()
                        End If
                        If install_formular = True Then
                            ' copy favoritenstand from old to new
                            sql = "select favoriten from t_formular where AKTIV = 1 and F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                            result = one_shot_query(sql, False)
                            ' The installed form's favourite flag carries over to the new row; a
                            ' null or empty value becomes False.
                            If result Is System.DBNull.Value Or result = "" Then
                                row_orig("favoriten") = False
                            Else
                                Dim tmp As Boolean = CType(result, Boolean)
                                If tmp = True Then
                                    row_orig("favoriten") = True
                                Else
                                    row_orig("favoriten") = False
                                End If
                            End If

                            sql = "select F_ID from " & table & " where AKTIV = 1 AND F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                            result = one_shot_query(sql, False)
                            tmp_fid = result
                            ' tmp_fid keeps the installed F_ID so the delete statements below can
                            ' use it after result is reused for the T_CROSS lookup.
                            sql = "select F_ID from T_CROSS where F_ID = " & result
                            result = one_shot_query(sql, False)
                            ' Without any T_CROSS rows, the old form, its BERICHT_ table and its
                            ' field definitions are removed completely.
                            If result Is System.DBNull.Value Or result = "" Then
                                sql = "delete from T_FORMULAR where F_ID = " & tmp_fid
                                db_functions.sql_cmd(sql, False)
                                sql = "drop table BERICHT_" & tmp_fid
                                db_functions.sql_cmd(sql, False)
                                sql = "delete from T_FIELDEF where rep_table = 'BERICHT_" & tmp_fid & "'"
                                db_functions.sql_cmd(sql, False)
                            Else
                                ' With T_CROSS rows present, every form row with this GUID is only
                                ' set inactive, so the referenced data stays.
                                sql = "Update T_FORMULAR set AKTIV = 0 where F_GUID = '" & sql_text(row_orig("F_GUID")) & "'"
                                db_functions.sql_cmd(sql, False)
                            End If

                            ' The new F_ID comes from the update row's F_ID plus 1000, not from
                            ' the installed form's ID.
                            tmp_fid = CStr(row_orig("F_ID"))
                            row_orig("F_ID") = row_orig("F_ID") + 1000
                            For Each row_fields As DataRow In cls_update.ds_fieldef.Tables(0).Rows
                                If row_fields("REP_TABLE") = "BERICHT_" & tmp_fid Then
                                    row_fields("REP_TABLE") = "BERICHT_" & row_orig("F_ID")
                                End If
                            Next
                            add_new_formular(table, row_orig)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Inserts the form row, then passes the report that load_formular_from_DB loads for that F_ID
    ''' to create_bericht_table. The form record must exist before the load, and the table is
    ''' created last. An exception after the insert leaves the form row in place and only shows a
    ''' message.
    ''' </summary>
    Private Shared Function add_new_formular(ByVal table As String, ByVal row As DataRow)
        Dim orig As New ArrayList
        Try
            Dim F_ID As Integer = CType(row("F_ID"), Integer)

            append_text("Neues Formular: " & row("TITLE"))
            orig.Clear()
            For i As Integer = 0 To row.Table.Columns.Count - 1
                orig.Add(row(i))
            Next
            ' first SQL table
            AddNew_Generic_Record(table, orig, False)
            ' then, all fielddefs
            Dim report As New DataDynamics.ActiveReports.ActiveReport
            load_formular_from_DB(F_ID, report)
            ' last, the generic table
            create_bericht_table(CStr(F_ID), report)
        Catch ex As Exception
            MessageBox.Show(ex.StackTrace & vbCr & ex.Message, "Fehler: Neue Formular einfügen", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Replaces an existing form with the same F_ID: it deletes the row, re-inserts the update
    ''' values, loads the report, builds the table, and then deletes that form's t_fieldef rows. The
    ''' delete comes last because the load and table build before it run while those rows still
    ''' exist.
    ''' </summary>
    Private Shared Function update_old_formular(ByVal table As String, ByVal row As DataRow)
        Dim orig As New ArrayList
        Dim sql As String
        Try
            Dim F_ID As Integer = CType(row("F_ID"), Integer)
            append_text("Update Formular: " & row("TITLE"))
            'first, deletes all objects.
            orig.Clear()
            For i As Integer = 0 To row.Table.Columns.Count - 1
                orig.Add(row(i))
            Next

            sql = "delete from T_FORMULAR where F_ID = " & F_ID
            db_functions.sql_cmd(sql, False)
            'then, add new record.
            AddNew_Generic_Record(table, orig, False)
            'then reload the fieldeflist
            Dim report As New DataDynamics.ActiveReports.ActiveReport
            load_formular_from_DB(F_ID, report)
            'finally creates the generic table
            create_bericht_table(CStr(F_ID), report)

            ' delete report from t_fieldef
            sql = "delete from t_fieldef where rep_table = 'BERICHT_" & F_ID & "'"
            db_functions.sql_cmd(sql, False)

        Catch ex As Exception
            MessageBox.Show(sql.ToString & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Alt Formular update", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' For each rep_table group in ds_fieldef, inserts all rows of the group only when the working
    ''' database has no field definition for that rep_table. For example, three rows for
    ''' BERICHT_1012 cause one lookup and, if it comes back empty, three inserts.
    ''' </summary>
    Private Shared Function update_T_FIELDEF_NEW()
        Dim table As String = "T_FIELDEF"
        Dim orig As New ArrayList
        Dim sql As String
        Dim oldrep_table As String
        Dim final_rep_table As String
        Dim result As String
        Try
            For Each order As DataRow In cls_update.ds_fieldef.Tables(0).Rows
                final_rep_table = order("rep_table")
                ' The first row always triggers a lookup because oldrep_table starts unset; later
                ' rows reuse result until rep_table changes, which relies on the sort order from
                ' set_dataset.
                If oldrep_table <> final_rep_table Then
                    oldrep_table = final_rep_table
                    sql = "select rep_table from t_fieldef where rep_table = '" & sql_text(final_rep_table) & "'"
                    result = one_shot_query(sql, False)
                End If
                If result Is System.DBNull.Value Or result = "" Then
                    orig.Clear()
                    For i As Integer = 0 To order.Table.Columns.Count - 1
                        orig.Add(order(i))
                    Next
                    AddNew_Generic_Record(table, orig, False)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Copies links between package and text block that are missing in the working database; a link
    ''' exists only when both paket_id and the shifted txb_id match.
    ''' </summary>
    Private Shared Function update_T_GUID_TXB()
        Dim table As String = "T_GUID_TXB"
        Dim sql As String = "select * from " & table
        Dim orig As New ArrayList
        Dim ds As New DataSet
        Dim paket_id As String
        Dim txb_id As String
        Try
            'get the textbaustein from the documentation
            WSS.connstring = WSS.update_connstring
            ds = get_dataset(sql, ds)
            WSS.connstring = WSS.access_connstring
            For Each row As DataRow In ds.Tables(0).Rows
                paket_id = row("paket_id")
                txb_id = row("txb_id")
                ' Only txb_id is shifted by WSS.MinID; paket_id is used unchanged.
                If txb_id > WSS.MinID Then
                    txb_id = txb_id - WSS.MinID
                    row("txb_id") = txb_id
                End If
                sql = "select paket_id from " & table & " where paket_id  = " & paket_id & " AND txb_id = " & txb_id
                Dim result As String = one_shot_query(sql, False)

                If result = "" Then
                    append_text("Tabelle: " & table & " aktualisiert: " & row(0) & ";" & row(1))
                    orig.Clear()
                    For i As Integer = 0 To row.Table.Columns.Count - 1
                        orig.Add(row(i))
                    Next
                    AddNew_Generic_Record(table, orig, False)
                End If
            Next
            ds.Dispose()
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Copies packages that are missing by ID; unlike the other tables, IDs here are not shifted by
    ''' WSS.MinID.
    ''' </summary>
    Private Shared Function update_T_TXB_PAKETE()
        Dim table As String = "T_TXB_PAKETE"
        Dim sql As String = "select * from " & table
        Dim orig As New ArrayList
        Dim ds As New DataSet
        Try
            'get the textbaustein from the documentation
            WSS.connstring = WSS.update_connstring
            ds = get_dataset(sql, ds)
            WSS.connstring = WSS.access_connstring
            For Each row As DataRow In ds.Tables(0).Rows
                sql = "select ID from " & table & " where ID = " & row("ID")
                Dim co As Integer = one_shot_query(sql, False)

                'now is the count of the return == 0 means that
                'there is no such record in the WSDBS. No so,
                'we add what is missing from the update database
                If co = 0 Then
                    append_text("Pakete: " & row("ID") & " - " & row("name"))
                    orig.Clear()
                    For i As Integer = 0 To row.Table.Columns.Count - 1
                        orig.Add(row(i))
                    Next
                    AddNew_Generic_Record(table, orig, False)
                End If
            Next
            ds.Dispose()
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Copies assignment rows that are missing by their shifted ID.
    ''' </summary>
    Private Shared Function update_T_ZUORDNUNG()
        Dim table As String = "T_ZUORDNUNG"
        Dim sql As String = "select * from " & table
        Dim orig As New ArrayList
        Dim ds As New DataSet
        Try
            'get the textbaustein from the documentation
            WSS.connstring = WSS.update_connstring
            ds = get_dataset(sql, ds)
            WSS.connstring = WSS.access_connstring
            For Each row As DataRow In ds.Tables(0).Rows
                Dim Col As DataColumn = row.Table.Columns(0)
                Dim ColumnName As String = Col.ColumnName
                'make ID to ID - WSS.MinID where ID > minID
                If row("ID") > WSS.MinID Then
                    row("ID") = row("ID") - WSS.MinID
                End If
                ' The first column's name is read from the row's table, and selecting that column
                ' with an empty result marks the ID as absent.
                sql = "select " & ColumnName & " from " & table & " where ID = " & row("ID")
                Dim result As String = one_shot_query(sql, False)

                'now is the count of the return == 0 means that
                'there is no such record in the WSDBS. No so,
                'we add what is missing from the update database
                If result = "" Then
                    append_text("Tabelle: " & table & " aktualisiert: " & row(0) & ";" & row(1))
                    orig.Clear()
                    For i As Integer = 0 To row.Table.Columns.Count - 1
                        orig.Add(row(i))
                    Next
                    AddNew_Generic_Record(table, orig, False)
                End If
            Next
            ds.Dispose()
        Catch ex As Exception
            MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "Fehler: Update Tabelle " & table, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Each message ends with CR LF so the multiline TextBox shows one entry per line.
    ''' </summary>
    Private Shared Function append_text(ByVal msg As String)
        log_text.Append(msg & vbCr & vbLf)
    End Function

    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal: Nothing and DBNull become an empty
    ''' string, and each single quote is doubled, so it's becomes it''s.
    ''' </summary>
    Private Shared Function sql_text(ByVal value As Object) As String
        If value Is Nothing OrElse value Is System.DBNull.Value Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function

End Class
