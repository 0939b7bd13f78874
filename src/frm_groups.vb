''' <summary>
''' Shows the records of the T_DESCGROUP table in a Janus grid and lets the user add, rename and
''' delete them. Each change goes to the Access database first, and then grid_refresh reloads the
''' whole grid from a new connection. The duplicate-name checks compare against the rows loaded by
''' the last refresh, so they depend on grid_refresh having run, which the Load handler does. The
''' buttons only forward to the public methods, and each method catches its own errors and reports
''' them in a message box.
''' </summary>
Public Class frm_groups
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper whose fill routine loads the query result into the grid during each refresh.
    ''' </summary>
    Dim lot As New list_of_tables

    '--------------------------------------------------------------------------------------------------------
    'DELTA STARTS///////////////////////////////////////////////////////////////////////////////////////////
    '--------------------------------------------------------------------------------------------------------
    Private Sub groups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first load fills the grid, so the name checks in new_group and edit_group have rows
        ' to compare against.
        grid_refresh()
    End Sub

    '--------------------------------------------------------------------------------------------------------
    ' Grid refresh
    '--------------------------------------------------------------------------------------------------------
    Public Sub grid_refresh()
        Dim sql_query As String
        Dim scnn As OleDb.OleDbConnection
        Try
            ' The ID is loaded but hidden below, and edit and delete read it from cell 0. The name
            ' appears under the header Formulargruppe and is read from cell 1.
            sql_query = "select ID, DESC_GROUP as [Formulargruppe] from T_DESCGROUP"

            scnn = New OleDb.OleDbConnection
            scnn.ConnectionString = access_connstring
            scnn.Open()

            ' The connection must already be open here, and it is closed only after the grid is
            ' filled. The Finally block disposes of it even if filling fails.
            lot.DBJanusGrid_Fill_Oledb(scnn, sql_query, datagrid, True)
            datagrid.RootTable.ColumnSets.Add()
            datagrid.RootTable.Columns(0).Visible = False
            ' After each refresh the current position is the new-record row, which is why
            ' edit_group and new_group move the position again afterwards.
            datagrid.MoveToNewRecord()
            scnn.Close()
            ' Stretches the only visible column to the grid width minus 10, for example 400
            ' becomes 390.
            datagrid.RootTable.Columns(1).Width = datagrid.Width - 10
        Catch ex As Exception
            MsgBox(sql_query & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Formulargruppe Liste aktualisieren")
        Finally
            If scnn IsNot Nothing Then scnn.Dispose()
        End Try
    End Sub


    '--------------------------------------------------------------------------------------------------------
    ' update the selected group
    '--------------------------------------------------------------------------------------------------------
    Public Sub edit_group()
        Dim sql_query As String
        Dim group_id As Integer
        Dim new_text As String
        Dim old_text As String
        Dim row_index As Integer
        Try
            ' Nothing happens when no row is selected.
            If datagrid.SelectedItems(0) Is Nothing Then Exit Sub
            group_id = CType(datagrid.SelectedItems(0).GetRow.Cells(0).Value, Integer)
            old_text = CType(datagrid.SelectedItems(0).GetRow.Cells(1).Value, String)
            ' Cancelling the InputBox returns an empty string, so the next check treats cancel and
            ' empty input the same way.
            new_text = InputBox("", "Gruppe Bearbeitern ", old_text)
            If new_text = "" Then Exit Sub
            If Len(new_text) > 100 Then
                ' Keeps only the first 100 characters, so a 130-character name is stored as its
                ' first 100.
                new_text = Mid(new_text, 1, 100)
            End If

            ' The check is case-insensitive and runs against the grid rows loaded at the last
            ' refresh. The row being edited is skipped, so its own name may change case, while a
            ' name that differs from another group's only in case is rejected.
            For Each gridrow As Janus.Windows.GridEX.GridEXRow In datagrid.GetRows
                Dim tmp_text As String
                tmp_text = CType(gridrow.Cells(1).Value, String)
                If LCase(new_text) = LCase(tmp_text) AndAlso CType(gridrow.Cells(0).Value, Integer) <> group_id Then
                    MsgBox("Dieser Gruppenname existiert schon", MsgBoxStyle.Exclamation, "Add new group")
                    Exit Sub
                End If
            Next

            ' The position is saved before the refresh, because the refresh rebuilds the rows and
            ' leaves the cursor on the new-record row.
            row_index = datagrid.SelectedItems(0).Position
            ' Doubling single quotes keeps a name like O'Neil inside the SQL literal. The ID is an
            ' Integer and is appended without quotes.
            sql_query = "update T_DESCGROUP set DESC_GROUP = '" & Replace(new_text, "'", "''") & "' WHERE ID =" & group_id
            sql_cmd(sql_query, False)
            grid_refresh()
            ' Puts the selection back on the row that was edited.
            datagrid.MoveToRowIndex(row_index)
        Catch ex As Exception
            MsgBox(sql_query & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Formulargruppe bearbeiten")
        End Try

    End Sub

    '--------------------------------------------------------------------------------------------------------
    ' insert a new group
    '--------------------------------------------------------------------------------------------------------
    Public Sub new_group()
        Dim sql_query As String
        Dim insert_array As ArrayList
        Dim new_text As String
        Try
            new_text = InputBox("", "Bitte geben Sie einen gültigen Gruppennamen ein ", "")
            If new_text = "" Then Exit Sub
            If Len(new_text) > 100 Then
                new_text = Mid(new_text, 1, 100)
            End If

            ' Unlike the edit check, no row is skipped here, so any existing name matching in any
            ' letter case blocks the insert.
            For Each gridrow As Janus.Windows.GridEX.GridEXRow In datagrid.GetRows
                Dim tmp_text As String
                tmp_text = CType(gridrow.Cells(1).Value, String)
                If LCase(new_text) = LCase(tmp_text) Then
                    MsgBox("Dieser Gruppenname existiert schon", MsgBoxStyle.Exclamation, "Add new group")
                    Exit Sub
                End If
            Next

            insert_array = New ArrayList

            ' The list holds only the name, as the single value passed to AddNew_Record for
            ' T_DESCGROUP.
            insert_array.Add(new_text)
            AddNew_Record("T_DESCGROUP", insert_array)
            grid_refresh()
            ' Moves off the new-record row that the refresh selected and onto the last row.
            datagrid.MoveLast()
        Catch ex As Exception
            MsgBox(sql_query & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Neue Formulargruppe einfügen")
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------------
    ' delete the selected group
    '--------------------------------------------------------------------------------------------------------
    Public Sub delete_group()
        Dim sql_query As String
        Dim group_id As Integer
        Dim left_count As Integer
        Try
            If datagrid.SelectedItems(0) Is Nothing Then Exit Sub
            group_id = CType(datagrid.SelectedItems(0).GetRow.Cells(0).Value, Integer)
            ' The value that one_shot_query returns for forms in this group is converted to an
            ' Integer, and a positive value blocks the delete.
            left_count = CType(one_shot_query("select F_ID from t_formular where group_id = " & CType(group_id, String), False), Integer)
            If left_count > 0 Then
                MsgBox("Die Gruppe kann nicht gelöscht werden. Sie enthält ein oder mehrere Berichte", MsgBoxStyle.Exclamation)
            ElseIf datagrid.RowCount = 1 Then
                MsgBox("Die Gruppe kann nicht gelöscht werden. Es muss mindestens eine Gruppe bestehen", MsgBoxStyle.Exclamation)
            Else
                ' The row is deleted only after the user confirms with OK.
                If MsgBox("Wollen Sie diese Gruppe löschen ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    sql_query = "delete from t_descgroup where id = " & CType(group_id, String)
                    sql_cmd(sql_query, False)

                    grid_refresh()
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(sql_query & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Formulargruppe löschen")
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------------
    ' Eventhandlers
    '--------------------------------------------------------------------------------------------------------
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The buttons call the public methods, which can also be called without clicking.
    ''' </summary>
    Private Sub btn_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_new.Click
        new_group()
    End Sub

    Private Sub brn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brn_edit.Click
        edit_group()
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        delete_group()
    End Sub
End Class
'--------------------------------------------------------------------------------------------------------
'DELTA STOP////////////////////////////////////////////////////////////////////////////////////////////
'--------------------------------------------------------------------------------------------------------
