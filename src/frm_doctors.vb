''' <summary>
''' Edits one doctor row in T_DOCTORS. On load, the type combo box is filled with t_desctyp
''' descriptions, and typ_ids is filled with the matching keys, so a list position maps to a key. If
''' neu is false, row id is read into the text boxes. OK checks the name and phone fields, then
''' collects the values with build_array and saves through add_new_record or update_entry. A failed
''' save sets save_failed, which keeps the dialog open, and callers must set id and neu before the
''' form loads.
''' </summary>
Public Class frm_doctors
    ''' <summary>
    ''' Key of the edited row, used by the load query and by update_entry; when it is 0, fill_fields
    ''' reads nothing.
    ''' </summary>
    Public id As Integer
    Public neu As Boolean 'Neu?
    Private Const TABLE = "T_DOCTORS"
    Private save_failed As Boolean
    ''' <summary>
    ''' Parallel to the items of cmb_typ: index i holds the t_desctyp ID of combo item i, because
    ''' both are filled by queries ordered by description.
    ''' </summary>
    Private typ_ids As New ArrayList

    Public Sub stammdaten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String

        ' Built before the branch but only run when an existing row is edited.
        sql = "select * from T_DOCTORS where id = " & id

        ' Lookup Desctype
        fill_object_with_values(cmb_typ, "select description from t_desctyp order by description")
        ' Uses the same ordering as the description query so positions line up, e.g. the third
        ' description shown pairs with typ_ids(2).
        Dim dr As OleDb.OleDbDataReader = sql_query("select ID from t_desctyp order by description", Nothing)
        While dr.Read
            typ_ids.Add(CInt(dr.GetValue(0)))
        End While
        dr.Close()
        ' Default selection for new rows; when editing, fill_fields replaces it with the row's
        ' stored type.
        cmb_typ.SelectedIndex = 1
        If neu = True Then
            Me.Text = "Unbenannt - Empfänger"
        Else
            fill_fields(sql)
            ' Set after fill_fields so the title shows the loaded first and last name.
            Me.Text = "Empfänger: " & txt_vorname.Text & ", " & txt_name.Text
        End If
    End Sub

    Public Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        ' Trim makes whitespace-only input count as empty.
        If Trim(txt_name.Text) = "" Then
            MsgBox("Feld Name ist leer", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Trim(txt_telefon.Text) = "" Then
            MsgBox("Feld Telefon ist leer", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Reset before each attempt so a failure from an earlier click does not keep the dialog
        ' open after a later successful save.
        save_failed = False
        If neu Then
            add_new_record()
        Else
            update_entry(id)
        End If
        ' Save errors are caught and shown inside add_new_record and update_entry; on failure
        ' the dialog stays open so the input can be saved again.
        If save_failed Then Exit Sub
        Me.Close()
    End Sub


    Public Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Public Sub add_new_record()
        Try
            Dim arr As New ArrayList
            build_array(arr, True)
            ' AddNew_Generic_Record returns False on failure, which marks the save as failed.
            save_failed = Not AddNew_Generic_Record(TABLE, arr, False)
        Catch ex As Exception
            MsgBox(TABLE & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: add new record")
            save_failed = True
        End Try
    End Sub

    Public Sub update_entry(ByVal id As Integer)
        Try
            Dim arr As New ArrayList
            build_array(arr, False)
            save_failed = Not Update_Record(TABLE, arr, id)
        Catch ex As Exception
            MsgBox(TABLE & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: update record")
            save_failed = True
        End Try
    End Sub
    ''' <summary>
    ''' Values are added without column names, so their order is the only link to the table's
    ''' columns for AddNew_Generic_Record and Update_Record. For a new record, a fresh ID goes
    ''' first.
    ''' </summary>
    Public Sub build_array(ByVal arr As ArrayList, Optional ByVal new_record As Boolean = False)

        'Sammle alle Felder in Container
        If new_record = True Then
            Dim neue_id As Long
            Dim sql As String = "SELECT Max(ID) FROM T_DOCTORS"
            ' get_new_id derives the new key from the current highest ID in the table.
            neue_id = get_new_id(sql)
            arr.Add(neue_id)
        End If

        arr.Add(txt_anredekurz.Text)
        arr.Add(txt_anredelang.Text)
        arr.Add(txt_name.Text)
        arr.Add(txt_vorname.Text)
        arr.Add(txt_zusatz.Text)
        arr.Add(txt_addresse.Text)
        arr.Add(txt_ort.Text)
        arr.Add(txt_plz.Text)
        arr.Add(txt_land.Text)
        arr.Add(txt_telefon.Text)
        arr.Add(txt_praxis.Text)
        arr.Add(txt_mobil.Text)
        arr.Add(txt_fax.Text)
        arr.Add(txt_email.Text)
        arr.Add(txt_web.Text)
        arr.Add(txt_titel.Text)
        arr.Add(txt_fachrichtung.Text)

        ' These three fixed values are written on every save, so an update also overwrites those
        ' columns with 1 and nulls.
        arr.Add(1)
        arr.Add(DBNull.Value)
        arr.Add(DBNull.Value)

        ' The t_desctyp key of the chosen list position is stored as the type.
        arr.Add(typ_ids(cmb_typ.SelectedIndex))

    End Sub

    Public Sub fill_fields(ByVal sql As String)
        ' DataReader erzeugen
        Dim reader As OleDb.OleDbDataReader
        Try
            ' Zero means there is no row to load. Finally still runs, with reader still unset.
            If id = 0 Then Exit Sub
            ' Executing Read-SQL
            reader = sql_query(sql, reader)
            While reader.Read
                txt_anredekurz.Text = reader("anredekurz").ToString
                txt_anredelang.Text = reader("anredelang").ToString
                txt_name.Text = reader("name").ToString
                txt_vorname.Text = reader("vorname").ToString
                txt_zusatz.Text = reader("zusatz").ToString
                txt_addresse.Text = reader("strasse").ToString
                txt_ort.Text = reader("ort").ToString
                txt_plz.Text = reader("plz").ToString
                txt_land.Text = reader("land").ToString
                txt_telefon.Text = reader("tel").ToString
                txt_praxis.Text = reader("firma").ToString
                txt_mobil.Text = reader("mobil").ToString
                txt_fax.Text = reader("fax").ToString
                txt_email.Text = reader("email").ToString
                txt_web.Text = reader("web").ToString
                txt_titel.Text = reader("titel").ToString
                txt_fachrichtung.Text = reader("fachrichtung").ToString
                ' A null type falls back to the same default entry as on load.
                If reader("typ_id") Is DBNull.Value Then
                    cmb_typ.SelectedIndex = 1
                Else
                    ' IndexOf maps the stored key back to its list position; a key not in typ_ids
                    ' yields -1, which leaves no entry selected.
                    cmb_typ.SelectedIndex = typ_ids.IndexOf(CInt(reader("typ_id").ToString))
                End If


            End While
            ' Fehlermeldung anzeigen
        Catch ex As Exception
            MsgBox(sql & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: fill fields")
        Finally
            ' Closes the reader after success or an exception.
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub

End Class
