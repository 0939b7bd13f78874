' Lets the user link one report field to subject-area rows and text blocks, and stores those links
' in T_FIELDEF under rep_table BERICHT_0. The second constructor copies layout from a template
' object, then My_Initialize builds the grid through gridex_init and ticks the rows already stored
' for the field's name. The DataTable dt is shared: gridex_init creates it and adds the check and
' TXB columns, My_Initialize writes stored links into it, and save reads the grid rows back. save
' deletes the field's rows and then inserts one row per checked, filled-in grid row, or a single
' zero placeholder row.
Imports DataDynamics.ActiveReports

Public Class F_DEF_2
    Inherits System.Windows.Forms.UserControl

    Private lot As New list_of_tables
    ''' <summary>
    ''' Grid data source taken from GridEX1 in gridex_init; it stays Nothing until that has run.
    ''' </summary>
    Private dt As DataTable
    Public ctrl As ARControl
    ''' <summary>
    ''' Read and extended by save only, so the caller must assign it before calling save.
    ''' </summary>
    Public rpt As ActiveReport

    ''' <summary>
    ''' Sets neither ctrl nor the grid, so My_Initialize and save cannot be used on an instance
    ''' built this way.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' clone is late-bound, so any object with Dock, name, Location and Anchor members works; e.g.
    ''' a template named "F_DEF_2" and a control "txtTitle" give the name "F_DEF_2_txtTitle".
    ''' </summary>
    Sub New(ByVal control As ARControl, ByVal clone As Object)
        InitializeComponent()
        Me.ctrl = control
        With clone
            Me.Dock = .Dock
            Me.Name = .name & "_" & Me.ctrl.Name
            Me.Location = (.Location)
            Me.Anchor = .Anchor
        End With
        ' Must run after ctrl is set, because the lookup query filters on ctrl.Name.
        My_Initialize()
    End Sub

    Sub My_Initialize()
        Dim strSQL As String
        Dim dr As OleDb.OleDbDataReader
        Try
            gridex_init()

            '### Checkliste füllen ###
            '-------------------------
            Select Case get_datadynamics_type(ctrl)
                Case DataDynamicsType.textbox
                    strSQL = "SELECT T_FIELDEF.fach_id, T_FIELDEF.txb_id , T_FIELDEF.beh, T_TXB.name FROM T_FIELDEF INNER JOIN T_TXB ON T_FIELDEF.txb_id = T_TXB.ID where rep_table = 'BERICHT_0' AND field_name = '" & Replace(ctrl.Name, "'", "''") & "'"
                    dr = sql_query(strSQL, dr)
                    With dr
                        If .HasRows Then
                            While .Read
                                Dim row_id As Integer = !fach_id
                                ' Set once per stored row, so the last row read decides the
                                ' behaviour; save writes the same value into every row of a field.
                                WSS.WSF.behaviour = !beh
                                ' Comparing an Integer with Nothing compares with 0, and the
                                ' placeholder row written by save has fach_id 0, so it sets
                                ' behaviour but ticks no row.
                                If row_id <> Nothing AndAlso row_id > 0 Then
                                    For Each row As DataRow In dt.Rows
                                        ' Stops at the first grid row whose id matches; an id
                                        ' absent from T_FACHBEREIT is ignored.
                                        If row("id") = row_id Then
                                            row("check") = True
                                            row("TXB") = !txb_id
                                            Exit For
                                        End If
                                    Next
                                End If
                            End While
                        End If
                        .Close()
                    End With
                Case DataDynamicsType.checkbox
                Case DataDynamicsType.picturebox
                Case DataDynamicsType.label
            End Select
            GridEX1.Refresh()

        Catch ex As Exception
            MsgBox(strSQL & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: F_DEF 2: Initialize")
        End Try


    End Sub

    Private Sub gridex_init()
        Dim strSQL As String
        Dim dr As OleDb.OleDbDataReader
        Try
            GridEX1.RootTable = New Janus.Windows.GridEX.GridEXTable
            GridEX1.RootTable.ColumnSets.Add()
            lot.DBJanusGrid_Fill_Oledb(WSS.access_connection, "select id,title from T_FACHBEREIT ORDER BY TITLE", GridEX1, True)
            dt = GridEX1.DataSource

            ' A new column holds DBNull in existing rows, so each one is set to False for the
            ' Boolean cast in change_background.
            dt.Columns.Add(New DataColumn("check", GetType(Boolean)))
            For Each row As DataRow In dt.Rows
                row("check") = False
            Next
            Dim column As New Janus.Windows.GridEX.GridEXColumn
            column.Key = "check"
            ' Inserted at index 0 because the FormattingRow handler reads Cells(0) as this
            ' checkbox value.
            GridEX1.RootTable.Columns.Insert(0, column)
            GridEX1.RootTable.Columns("check").DataMember = "check"
            GridEX1.RootTable.Columns("check").Key = "check"
            GridEX1.RootTable.Columns("check").EditType = Janus.Windows.GridEX.EditType.CheckBox
            GridEX1.RootTable.Columns("check").ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox

            ' Holds the text-block ID as a string; the value list built below maps these strings
            ' to names for display.
            dt.Columns.Add(New DataColumn("TXB", GetType(String)))

            GridEX1.RootTable.Columns.Add("TXB")
            GridEX1.RootTable.Columns("TXB").EditType = Janus.Windows.GridEX.EditType.DropDownList
            GridEX1.RootTable.Columns("TXB").HasValueList = True
            GridEX1.RootTable.Columns("TXB").DataMember = "TXB"
            GridEX1.RootTable.Columns("TXB").Key = "TXB"
            GridEX1.RootTable.Columns("TXB").ButtonStyle = Janus.Windows.GridEX.ButtonStyle.Ellipsis


            GridEX1.RootTable.Columns("id").Visible = False

            GridEX1.RootTable.Columns("title").Caption = "Fachbereich"
            GridEX1.RootTable.Columns("title").EditType = Janus.Windows.GridEX.EditType.NoEdit

            ' GridEX1_ColumnButtonClick recognises the ellipsis button by this caption, so
            ' changing it here disconnects the chooser dialog.
            GridEX1.RootTable.Columns("TXB").Caption = "Textbaustein"

            For Each col As Janus.Windows.GridEX.GridEXColumn In GridEX1.RootTable.Columns
                col.HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
                col.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
            Next

            GridEX1.RootTable.Columns("check").Width = 42
            GridEX1.RootTable.Columns("title").Width = 100
            GridEX1.RootTable.Columns("TXB").Width = 296

            strSQL = "select T_TXB.ID, T_TXB.NAME from (T_TXB LEFT JOIN T_DESCSTATUS ON T_TXB.STATUS_ID = T_DESCSTATUS.ID) ORDER BY T_TXB.NAME"
            dr = sql_query(strSQL, dr)
            With dr
                If .HasRows Then
                    While .Read
                        Dim item As New Janus.Windows.GridEX.GridEXValueListItem
                        item.Text = !name.ToString
                        ' Stored as a string so it matches the string IDs that My_Initialize and
                        ' the chooser dialog put into the TXB column.
                        item.Value = !id.ToString
                        GridEX1.RootTable.Columns("TXB").ValueList.Add(item)
                    End While
                End If
                .Close()
            End With

        Catch ex As Exception
            MsgBox(strSQL & vbCr & ex.StackTrace & vbCr & ex.Message, MsgBoxStyle.Exclamation, "Fehler: Grid Initialisation")
        End Try
    End Sub

    Sub save(ByVal behaviour)
        Dim strSQL As New Text.StringBuilder
        Try
            GridEX1.Refresh()
            Dim strInsert, intSuche As New Text.StringBuilder
            Dim strFachID As String

            strFachID = "BERICHT_0"

            ' All earlier rows for this field are removed first, so each save fully replaces the
            ' stored links, and for non-textbox controls save only deletes.
            strSQL.Append("delete from T_FIELDEF where rep_table = '" & strFachID & "' AND field_name = '" & Replace(ctrl.Name, "'", "''") & "'")
            Call sql_cmd(strSQL.ToString, False)
            strSQL.Length = 0

            Select Case get_datadynamics_type(ctrl)
                Case DataDynamicsType.textbox
                    Dim found As Boolean

                    For Each row As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows()
                        If row.Cells("check").Value = True Then
                            ' A checked row without a chosen text block is not saved.
                            If Not row.Cells("TXB").Value Is System.DBNull.Value Then
                                strSQL.Length = 0
                                strSQL.Append("insert into T_FIELDEF values ('" & strFachID & "','" & Replace(ctrl.Name.ToString, "'", "''") & "','" & row.Cells("id").Value & "','" & row.Cells("TXB").Value & "','" & behaviour & "')")
                                ' Builds a comma-separated ID list, e.g. "12,7,", used below to
                                ' test the linked text blocks.
                                strInsert.Append(row.Cells("TXB").Value & ",")
                                Call sql_cmd(strSQL.ToString, False)

                                Dim fachbereich As String = row.Cells("id").Value
                                ' Subject area "1" is never added to the semicolon list that is
                                ' appended to rpt.UserData.
                                If fachbereich <> "1" Then
                                    If Not InStr(";" & fachbereich & ";", intSuche.ToString) Then
                                        intSuche.Append(fachbereich & ";")
                                    End If
                                End If
                                found = True
                            End If
                        End If
                    Next

                    If found Then
                        strSQL.Length = 0
                        ' Drops the trailing comma, e.g. "12,7," becomes "12,7"; this runs only
                        ' when found is True, so the list is never empty here.
                        strInsert.Length -= 1
                        strSQL.Append("select ID from t_txb where status_id = 0 AND id in (" & strInsert.ToString & ")")

                        ' A non-empty result means at least one linked text block has status_id 0,
                        ' which triggers the warning below.
                        Dim result As String = one_shot_query(strSQL.ToString, False)
                        If result <> "" Then
                            Dim message As New Text.StringBuilder
                            message.Append("Sie haben einen oder mehrere unlizenzierte Textbausteine mit diesem Feld verknüpft." & vbCr)
                            message.Append("Diese Textbausteine sind dann im Berichts-Assistent nicht verfügbar, solange sie nicht lizenziert sind.")

                            MsgBox(message.ToString, MsgBoxStyle.Exclamation)
                        End If
                    Else
                        strSQL.Length = 0
                        ' With nothing linked, a row with zeros still records the behaviour;
                        ' My_Initialize skips it when ticking rows because fach_id is 0.
                        strSQL.Append("insert into T_FIELDEF values ('" & strFachID & "','" & Replace(ctrl.Name.ToString, "'", "''") & "','0','0','" & behaviour & "')")
                        Call sql_cmd(strSQL.ToString, False)
                    End If
            End Select

            ' Adds the subject-area IDs collected above, e.g. "3;5;", to whatever the report
            ' already holds.
            rpt.UserData = rpt.UserData & intSuche.ToString

        Catch ex As Exception
            MsgBox(strSQL.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: F_DEF 2: methode Speichern")
        End Try
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        change_background(e.Row.Cells(0).Value, e.Row)
    End Sub

    ''' <summary>
    ''' Assumes the grid defines format styles named "selected" and "unselected".
    ''' </summary>
    Private Sub change_background(ByVal value As Boolean, ByVal row As Janus.Windows.GridEX.GridEXRow)
        If value Then
            row.RowStyle = GridEX1.FormatStyles("selected")
        Else
            row.RowStyle = GridEX1.FormatStyles("unselected")
        End If
    End Sub

    Private Sub GridEX1_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEX1.CellValueChanged
        ' Any edit marks the data as changed so that the rest of the program can prompt for a
        ' save.
        WSS.g_modified = True

        Select Case e.Column.EditType
            Case Janus.Windows.GridEX.EditType.CheckBox
                ' Uses the first selected item as the edited row, so it relies on the edited
                ' cell's row being selected.
                change_background(GridEX1.GetValue(e.Column.Index), GridEX1.SelectedItems(0).GetRow)
            Case Janus.Windows.GridEX.EditType.DropDownList
                GridEX1.Refresh()
        End Select
    End Sub

    Private Sub GridEX1_ColumnButtonClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEX1.ColumnButtonClick
        If e.Column.Caption = "Textbaustein" Then
            Dim row As Janus.Windows.GridEX.GridEXRow = GridEX1.SelectedItems(0).GetRow
            Dim zuo_fach As String = row.Cells("ID").Value
            Dim zuo_form As String = CStr(WSS.WSF.group_id)

            ' The dialog is modal and returns its choice through WSS.TXB.ID, which is read only
            ' after ShowDialog returns.
            Dim frm_tb As New frm_txb_choice
            frm_tb.zuo_fach = zuo_fach
            frm_tb.zuo_form = zuo_form
            frm_tb.ShowDialog()

            If WSS.TXB.ID > 0 Then
                GridEX1.SelectedItems(0).GetRow.Cells("TXB").Value = WSS.TXB.ID.ToString
            Else
                ' A non-positive ID clears the cell, and save then skips this row even when it is
                ' checked.
                GridEX1.SelectedItems(0).GetRow.Cells("TXB").Value = DBNull.Value
            End If
            GridEX1.Refresh()
        End If
    End Sub
End Class
