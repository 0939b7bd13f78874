' Shows a pick list over one table of an Access database and lets the user choose, add, edit or
' soft-delete records in it. The caller sets `table` before showing the form. Load then builds the
' matching SQL and icon and decides which buttons to show, and `grid_refresh` fills the grid
' through `list_of_tables`. Choosing a row with OK or a double-click writes its ID into the shared
' `WSC` or `TXB` object. Add, edit and delete open the detail form for the table or run UPDATE
' statements, then call `extra_refresh` to reload and reposition. `create_fields` and
' `fill_fields` share the `ht` collection, so `create_fields` has to run first.
Imports System.Data.OleDb

Public Class frm_select

#Region " Vom Form-Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu

    End Sub

#End Region
    Public connstring As String
    Public sql As String
    Public caller As Object     'frm_patients oder frmstarkdb_select
    ''' <summary>
    ''' Upper-cased in every Select Case, so its case does not matter. It is also pasted straight
    ''' into the SQL strings as the table name.
    ''' </summary>
    Public table As String    'T_PATIENTS oder T_DOCTORS etc.
    Public show_select_button As Boolean = True

    ''' <summary>
    ''' Helper whose `DBJanusGrid_Fill_Oledb` runs the query and binds the result to the grid.
    ''' </summary>
    Private lot As New list_of_tables
    ''' <summary>
    ''' Maps each result column name (the alias, such as "Name" or "Straße") to the TextBox made for
    ''' it in `create_fields`. `fill_fields` looks text boxes up by those names.
    ''' </summary>
    Private ht As New Collection

    ''' <summary>
    ''' Picks the SELECT and the visible buttons from `table`. Every query puts the record ID in
    ''' column 0, which `grid_refresh` hides and which the selection, update and delete code reads.
    ''' For a table name not listed, `sql` keeps whatever value the caller assigned.
    ''' </summary>
    Private Sub frm_select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the connstring
        connstring = access_connstring

        Select Case UCase(table)
            Case "T_PATIENTS"
                'set Title
                Me.Text = "Patienten"

                ' `ID > 1` together with `AKTIV = 1` hides soft-deleted rows (see `delete_entry`)
                ' as well as IDs 0 and 1.
                sql = "Select ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], vorname as [Vorname]" _
                & ",zusatz as [Zusatz],datum as [Geburtsdatum],strasse as [Straße], ort as [Ort], plz as [Plz]," _
                & " land as [Land],tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web] from " & table & " WHERE AKTIV = 1 AND ID > 1"

                'set icon

                Me.Icon = pat_icon

                'Enable add and update buttoms
                cmd_new.Visible = True
                cmd_update.Visible = True
                cmd_delete.Visible = True

            Case "T_DOCTORS"

                Me.Text = "Empfänger"
                ' The LEFT JOIN keeps doctors that have no matching `T_DESCTYP` row, so their
                ' `Typ` column is empty. The columns are prefixed with `T_DOCTORS.` because both
                ' tables have an ID.
                sql = "Select T_DOCTORS.ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], " _
                & "vorname as [Vorname],zusatz as [Zusatz],strasse as [Straße], ort as [Ort], plz as [Plz], land as [Land]," _
                & "tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web], " _
                & "titel as [Titel], fachrichtung as [Fachrichtung], T_DESCTYP.DESCRIPTION as [Typ] from T_DOCTORS LEFT JOIN" _
                & " T_DESCTYP ON T_DOCTORS.TYP_ID = T_DESCTYP.ID WHERE T_DOCTORS.ID > 1 AND aktiv = 1 ORDER BY name"

                'set icon
                Me.Icon = doc_icon

                'Enable add and update buttoms
                cmd_new.Visible = True
                cmd_update.Visible = True
                cmd_delete.Visible = True


            Case "T_FACHBEREIT"

                Me.Text = "Fachbereich manager"

                ' Has no WHERE clause, so `fill_fields` appends its own " where ".
                sql = "Select ID, title as [Titel], description as [Beschreibung] from " & table


            Case "T_TXB"

                Me.Text = "Textbaustein"

                ' Uses INNER JOINs, so a text block whose status or author has no matching row
                ' does not appear in the list.
                sql = "SELECT T_TXB.ID, T_TXB.name as [Name], T_TXB.description as [Beschreibung], T_BENUTZER.NAME As " _
                & "[Benutzer], T_DESCSTATUS.desc As [Status], T_TXB.user_version As [Kundenversion], " _
                & "T_TXB.owner_version As [Herstellerversion], T_TXB.datum as [Datum] FROM (T_TXB INNER JOIN T_DESCSTATUS" _
                & " ON T_TXB.STATUS_ID = T_DESCSTATUS.ID) INNER JOIN T_BENUTZER ON T_TXB.AUTOR_ID " _
                & "= T_BENUTZER.ID"

                'set icon
                Me.Icon = txb_icon

            Case "T_BENUTZER"

                Me.Text = "Benutzer"

                sql = "SELECT T_BENUTZER.ID, T_BENUTZER.KURZNAME as [Kurzname], T_BENUTZER.NAME as [Name], " _
                & "T_ART.DESCRIPTION as [Art], T_BENUTZER.BS as [Berichte schreiben], T_BENUTZER.BF as [Berichte freigeben], " _
                & "T_BENUTZER.FB as [Formulare bearbeiten], T_BENUTZER.TB as [Textbausteine bearbeiten], T_BENUTZER.BV as [Benutzer verwalten], " _
                & "T_BA.DESCRIPTION as [Berichte anzeigen] FROM (T_BENUTZER INNER JOIN T_ART ON T_BENUTZER.ART = T_ART.ID) " _
                & "INNER JOIN T_BA ON T_BENUTZER.BA = T_BA.ID"

                'Enable add and update buttoms
                cmd_new.Visible = True
                cmd_update.Visible = True
                cmd_delete.Visible = True

        End Select
        datagrid.ColumnAutoResize = True

        'Hide Splitter and container
        Splitter.Visible = False
        ' The field container stays hidden; the grid is the only visible view of the data here.
        Container.Visible = False

        'Add datasource 
        Call grid_refresh()

        'Focus on new button
        cmd_new.Select()
    End Sub

    ''' <summary>
    ''' Only these four tables load a saved column layout. For any other table the grid keeps the
    ''' columns produced by the fill.
    ''' </summary>
    Private Sub set_grid_layout()

        Select Case UCase(table)
            Case "T_PATIENTS"
                load_grid_layout(datagrid, "patient")
            Case "T_DOCTORS"
                load_grid_layout(datagrid, "empfänger")
            Case "T_FACHBEREIT"
                load_grid_layout(datagrid, "fachbereich")
            Case "T_TXB"
                load_grid_layout(datagrid, "textbaustein")
        End Select

    End Sub


    Private Sub cmd_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_update.Click
        Call update_entry()

    End Sub

    ''' <summary>
    ''' Remembers the selected ID and the row count before the dialog. `extra_refresh` with index 0
    ''' can then tell whether a row was added and jump to it.
    ''' </summary>
    Private Sub cmd_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_new.Click
        Dim form_to_call As Object
        Dim memo_rowcount, memo_id As Integer


        memo_rowcount = datagrid.RowCount

        'Get Id
        If datagrid.RecordCount > 0 Then
            If Not datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then

                memo_id = datagrid.SelectedItems(0).GetRow.Cells(0).Value
            End If
        End If


        Select Case UCase(table)
            Case "T_PATIENTS"

                form_to_call = New frm_patients()

            Case "T_DOCTORS"

                form_to_call = New frm_doctors()

            Case "T_BENUTZER"

                form_to_call = New Frm_Benutzer()
        End Select

        ' Tables without a detail form, such as `T_TXB`, leave the variable unset and nothing
        ' opens.
        If form_to_call Is Nothing Then Exit Sub

        'Pass form parameters and call form
        If TypeOf form_to_call Is Frm_Benutzer Then form_to_call.neue = True Else form_to_call.neu = True
        form_to_call.ShowDialog()


        'Aktualisieren
        extra_refresh(0, memo_id, memo_rowcount)

    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click

        'Memorisiere die Id und gib sie an das WSC weiter
        Call get_id()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The ID comes from the hidden column 0 of the first selected row. An empty selection or an
    ''' empty ID cell leaves the shared IDs unchanged. `TXB.ID` is set only when `WSC` exists,
    ''' because it sits inside that check.
    ''' </summary>
    Private Sub get_id()

        If datagrid.RowCount > 0 AndAlso datagrid.SelectedItems.Count > 0 AndAlso datagrid.SelectedItems(0).GetRow.Cells(0).Text <> "" Then

            Dim i As Integer = datagrid.SelectedItems(0).GetRow.Cells(0).Text
            If Not WSC Is Nothing Then
                Select Case UCase(table)
                    Case "T_PATIENTS" ' Patienten ID anpassen
                        WSC.patient_id = i
                    Case "T_DOCTORS" ' Empfänger ID anpassen
                        WSC.doctor_id = i
                    Case "T_TXB" ' Textbaustein ID anpassen
                        TXB.ID = i
                End Select

            End If
        End If
    End Sub


    Private Sub cmd_nothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_nothing.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a German yes/no prompt, using the plural noun when more than one row is selected.
    ''' Only patients and doctors get a noun. For other tables the prompt is built with empty noun
    ''' strings.
    ''' </summary>
    Private Sub cmd_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_delete.Click
        Dim Ergebnis As Integer
        Dim Antwort As String
        Dim tablename As String
        Dim tablename_plural As String
        Dim cnt As Integer
        cnt = datagrid.SelectedItems.Count

        Select Case UCase(table)
            Case "T_PATIENTS"
                tablename = "Patient"
                tablename_plural = "Patienten"

            Case "T_DOCTORS"
                tablename = "Empfänger"
                tablename_plural = "Empfänger"
        End Select


        If cnt > 1 Then
            Antwort = "Wollen Sie diesen " & tablename_plural & " löschen ?"
        Else
            Antwort = "Wollen Sie diese " & tablename & " löschen ?"
        End If

        Ergebnis = MsgBox(Antwort, vbYesNo)

        If Ergebnis = vbYes Then
            'Disable Button, due to accidental clicking
            cmd_delete.Enabled = False
            Call delete_entry()
            'Enable Button
            cmd_delete.Enabled = True
        End If
    End Sub


#Region "Gemeinsame Methoden für Listen: grid_refresh, create_fields() etc"

    ''' <summary>
    ''' Opens a fresh connection for each refresh and rebuilds the grid from `sql`. It then hides
    ''' the ID column, puts the cursor on the new-record row and reapplies the layout. On any error
    ''' it shows the SQL, the message and the stack in a message box instead of throwing. The
    ''' Finally closes the connection again when an exception happened before the normal close.
    ''' </summary>
    Public Sub grid_refresh()      'Ist gleichzeitig die entsprechende Methode für das DBNavigator-Control

        'Grid aktualisieren
        Dim conn As OleDbConnection
        Try
            conn = New OleDbConnection
            conn.ConnectionString = connstring
            conn.Open()

            lot.DBJanusGrid_Fill_Oledb(conn, sql, datagrid, True)

            'Add columnset
            datagrid.RootTable.ColumnSets.Add()
            'Hide first column (id)
            datagrid.RootTable.Columns(0).Visible = False

            'Focus on new record
            datagrid.MoveToNewRecord()

            conn.Close()

            'Also load layout
            set_grid_layout()

        Catch e As Exception
            MsgBox(sql & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: grid_refresh")
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Lays out one label and one TextBox per result column, skipping column 0 (the ID), at
    ''' 25-pixel steps starting at top 60. The labels sit at left 30 and the boxes at left 130. Each
    ''' box is named after its column and stored in `ht` under that name. Running this twice would
    ''' add duplicate keys to `ht` and raise an error, which is caught and shown.
    ''' </summary>
    Public Sub create_fields()
        'Create the necessary fields

        Dim my_reader As OleDbDataReader

        Try

            'Mögliche Länge der Inputwerte
            'Top der left = erstes Datenfeld, danach increase
            Dim top As Integer = 60
            Dim increase As Integer = 25
            Dim left As Integer = 30

            my_reader = sql_query(sql, my_reader)

            If Not my_reader Is Nothing Then
                Dim i As Integer
                For i = 1 To my_reader.FieldCount - 1
                    'add label with name
                    Dim label As New Label
                    label.Text = my_reader.GetName(i)
                    label.Left = left
                    label.Top = top
                    Container.Controls.Add(label)

                    Dim textbox As New TextBox
                    textbox.Name = my_reader.GetName(i)
                    textbox.Text = ""
                    textbox.Left = left + 100
                    textbox.Top = top
                    textbox.Width = 250
                    Container.Controls.Add(textbox)

                    ht.Add(textbox, textbox.Name, Nothing, Nothing)

                    top = top + increase
                Next

            End If
            my_reader.Close()

        Catch e As Exception

            MsgBox(sql & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: create fields")
        End Try

    End Sub

    ''' <summary>
    ''' Loads one record into the text boxes from `create_fields`. It does nothing for id 0 or when
    ''' `ht` is empty.
    ''' </summary>
    Public Sub fill_fields(ByVal id)
        'Fill the entry with the appropriate values from DB

        Dim my_reader As OleDbDataReader
        Dim sql_ As String

        Try

            If id = 0 Then Exit Sub

            If ht.Count = 0 Then Exit Sub 'Chk if hashtable has been filled

            'Default for most entries
            Dim top As Integer = 100

            ' Splits off any ORDER BY, adds the ID filter with the right keyword, then puts the
            ' ORDER BY back. For `T_DOCTORS` and id 5 the result ends with "aktiv = 1 and
            ' T_DOCTORS.id = 5 ORDER BY name". For `T_FACHBEREIT` it becomes "... from
            ' T_FACHBEREIT where T_FACHBEREIT.id = 5".
            sql_ = sql
            Dim order_part As String = ""
            Dim order_pos As Integer = sql_.ToUpper.IndexOf(" ORDER BY ")
            If order_pos >= 0 Then
                order_part = sql_.Substring(order_pos)
                sql_ = sql_.Substring(0, order_pos)
            End If
            If sql_.ToUpper.IndexOf(" WHERE ") >= 0 Then
                sql_ = sql_ & " and " & table & ".id = " & id
            Else
                sql_ = sql_ & " where " & table & ".id = " & id
            End If
            sql_ = sql_ & order_part
            my_reader = sql_query(sql_, my_reader)

            While my_reader.Read
                'Get object from hashtable according to field_name
                'fill in value
                Dim i As Integer
                For i = 1 To my_reader.FieldCount - 1
                    ' Looks the box up by column alias, so the query must return the same aliases
                    ' that `create_fields` saw. A missing key raises an error, which the Catch
                    ' shows.
                    Dim textbox As TextBox = ht.Item(my_reader.GetName(i)) 'fieldname
                    textbox.Text = my_reader.GetValue(i)
                Next
            End While

            my_reader.Close()

        Catch e As Exception

            MsgBox(sql_ & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: fill fields")
        Finally
            If Not my_reader Is Nothing AndAlso Not my_reader.IsClosed Then my_reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail form of the first selected row in edit mode, then reloads the grid. It
    ''' returns to the same row position, not the same ID. If sorting moves the edited record,
    ''' another row ends up selected.
    ''' </summary>
    Sub update_entry()
        ' Update des selektierten Datensatzes

        Dim selected_id As Integer
        Dim form_to_call As Object
        Dim my_row As Janus.Windows.GridEX.GridEXRow
        Dim position As Integer

        Try

            If datagrid.SelectedItems.Count > 0 Then
                'get id of first selected item
                Dim item As Janus.Windows.GridEX.GridEXSelectedItem
                item = datagrid.SelectedItems(0)
                ' Column 0 holds the ID, hidden by `grid_refresh`.
                selected_id = CType(item.GetRow.Cells(0).Text, Integer)


                'Get position of item
                'Memorisiere Pos.
                my_row = item.GetRow
                position = my_row.Position

                Select Case UCase(table)
                    Case "T_PATIENTS"

                        form_to_call = New frm_patients()

                    Case "T_DOCTORS"

                        form_to_call = New frm_doctors()

                    Case "T_BENUTZER"

                        form_to_call = New Frm_Benutzer()
                End Select

                'Pass form parameters and call form
                If TypeOf form_to_call Is Frm_Benutzer Then form_to_call.TEMP_BEN.ID = selected_id Else form_to_call.id = selected_id
                form_to_call.ShowDialog()

                grid_refresh()
                'Zurück auf Position
                datagrid.MoveTo(position)

            End If

        Catch e As Exception

            MsgBox(selected_id & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: update record")
        End Try

    End Sub

    ''' <summary>
    ''' Marks every selected row inactive (aktiv = 0) instead of removing it. Because of this, the
    ''' SELECTs filtered on AKTIV no longer show these rows.
    ''' </summary>
    Sub delete_entry()
        'Daten DB löschen
        Dim id, rec_count, memo_id As Integer
        Dim i, slctd_id As String
        Dim row As Object


        Try
            'Zeilennummer rec_count
            rec_count = datagrid.RowCount
            'Id des selektierten Eintrages
            If datagrid.RecordCount > 0 Then
                If Not datagrid.SelectedItems(0).GetRow.Cells(0).Value Is Nothing Then
                    ' The ID is captured before the update so that `extra_refresh` can look it up
                    ' if the row count does not change.
                    memo_id = datagrid.SelectedItems(0).GetRow.Cells(0).Value
                End If
            End If


            If datagrid.SelectedItems.Count > 0 Then

                'iterate throug selected items            
                '(active-flag = falsch statt delete)

                For Each row In datagrid.SelectedItems
                    id = row.GetRow.Cells(0).Text 'id holen

                    ' Every selected row gets its own UPDATE. The ID is placed straight into the
                    ' SQL text.
                    slctd_id = "update " & table & " set aktiv = 0 where id = " & id
                    sql_cmd(slctd_id, False)


                Next

                'Refresh
                extra_refresh(2, memo_id, rec_count)

                'Wieder den ersten Eintrag auswählen
                slctd_id = "Select ID, name from " & table & " WHERE AKTIV = 1 AND ID > 1 order by name"

                i = one_shot_query(slctd_id, False)

                'Set id of active patient and doctor and link to everything
                Select Case UCase(table)
                    Case "T_PATIENTS"

                        WSC.patient_id = i
                    Case "T_DOCTORS"
                        WSC.doctor_id = i
                End Select

            End If

        Catch e As Exception

            MsgBox(sql & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: delete records")
        End Try
    End Sub

    Private Sub datagrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles datagrid.DoubleClick
        Call get_id()
        Me.Close()
    End Sub


    ''' <summary>
    ''' `index` 0 means a record may have been added and 2 means records were deleted. `rec_count`
    ''' is the row count before the change, and `memo_id` is the ID to select afterward.
    ''' </summary>
    Public Sub extra_refresh(ByVal index As Integer, ByVal memo_id As Integer, ByVal rec_count As Integer)

        Dim sql_string As String

        Try

            ' Lets pending window messages, such as the closing dialog's repaint, run before the
            ' connection is renewed and the grid reloaded.
            System.Windows.Forms.Application.DoEvents()

            'Grid aktualisieren
            New_Connection(False) 'Refresh connection
            grid_refresh()

            ' Once the grid is reloaded, a new record is detected by a larger row count. With 10
            ' rows before and 11 after, `memo_id` becomes `MAX(ID)`, which is the newest record.
            If index = 0 Then
                'Bei einer Neueingabe Aufsteigend positionieren
                'Chk if record added:
                If rec_count < datagrid.RowCount Then
                    'Max id to find position
                    sql_string = "SELECT MAX(ID) FROM " & table
                    memo_id = one_shot_query(sql_string, False)
                End If
            End If

            'Find Position
            If index <> 2 Or rec_count = datagrid.RowCount Then

                ' Filters on the hidden ID column, which `FindAll` uses to move to the row whose
                ' ID equals `memo_id`.
                Dim fc As New Janus.Windows.GridEX.GridEXFilterCondition(datagrid.RootTable.Columns(0), _
                            Janus.Windows.GridEX.ConditionOperator.Equal, CType(memo_id, Object))

                datagrid.FindAll(fc)

            End If

        Catch ex As Exception
            MsgBox(sql_string & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Grid aktualisierung")
        End Try
    End Sub

#End Region

End Class
