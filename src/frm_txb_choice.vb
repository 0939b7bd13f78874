''' <summary>
''' Lets the user pick one text block from a grid and returns the choice through WSS.TXB: ID and
''' name are set on OK, and ID 0 is set on cancel. The caller sets zuo_fach and zuo_form before the
''' form loads. Load then runs filter_query, which keeps only blocks whose assignment lists contain
''' the value for each ticked box. The all-radio bypasses these filters, and every query goes
''' through refresh_grid, which rebuilds the grid and enables OK only when rows exist.
''' </summary>
Public Class frm_txb_choice
    Public zuo_fach, zuo_form As String
    Dim lot As New list_of_tables

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub rad_alle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_alle.CheckedChanged
        If rad_alle.Checked Then
            'steps to do, wenn rad_alle angeclickt wird
            check_nur_form.Enabled = False
            check_nur_fach.Enabled = False
            Dim sql As String

            sql = "select T_TXB.ID, T_TXB.NAME from (T_TXB LEFT JOIN T_DESCSTATUS ON T_TXB.STATUS_ID = T_DESCSTATUS.ID) ORDER BY T_TXB.NAME"
            refresh_grid(sql)
        Else
            check_nur_form.Enabled = True
            check_nur_fach.Enabled = True
            filter_query()
        End If
    End Sub

    Private Sub filter_query()
        Dim sql, and_fach, and_form, or_things, where_ As String

        If check_nur_fach.Checked Then

            ' Assignment values are stored comma-delimited, so zuo_fach M matches ,D,M,E, but not
            ' DM; single quotes are doubled for the SQL literal.
            and_fach = " ZUO_FACH LIKE '%," & Replace(zuo_fach, "'", "''") & ",%'"
            where_ = " WHERE ("
        End If
        If check_nur_form.Checked Then

            and_form = " ZUO_FORM LIKE '%," & Replace(zuo_form, "'", "''") & ",%'"
            ' where_ is Nothing when the subject box is unticked, and VB treats Nothing as equal
            ' to an empty string here, so ticking both boxes gives WHERE ( fach ) AND ( form ).
            If where_ <> "" Then

                or_things = ") AND ("
            Else
                where_ = " WHERE ("
            End If
        End If

        ' With neither box ticked no query runs, so the grid keeps its previous rows.
        If where_ <> "" Then 'Abbruch wenn keine daten da
            sql = "SELECT T_TXB.ID, T_TXB.name, T_ZUORDNUNG.ZUO_FORM, T_ZUORDNUNG.ZUO_FACH FROM (T_TXB LEFT JOIN T_DESCSTATUS ON T_TXB.STATUS_ID = T_DESCSTATUS.ID) INNER JOIN T_ZUORDNUNG ON T_TXB.ID = T_ZUORDNUNG.ID " & where_ & and_fach & or_things & and_form & ") ORDER BY T_TXB.NAME "

            refresh_grid(sql)
        End If

    End Sub

    Private Sub refresh_grid(ByVal sql As String)

        ' The structure is rebuilt each time because the two queries return different columns;
        ' both must include id and name for the lines below.
        GridEX1.ClearStructure()
        GridEX1.RootTable = New Janus.Windows.GridEX.GridEXTable
        GridEX1.RootTable.ColumnSets.Add()
        lot.DBJanusGrid_Fill_Oledb(WSS.access_connection, sql, GridEX1, True)
        GridEX1.RootTable.Columns("id").Visible = False
        GridEX1.RootTable.Columns("name").Width = GridEX1.Width
        GridEX1.RootTable.Columns("name").Caption = "Textbausteine"
        sql = Replace(sql, "%", "*")
        'Wenn keine Datensätze vorhanden, dann Button deaktivieren
        If GridEX1.RecordCount = 0 Then
            'deactivate it
            cmd_ok.Enabled = False

        Else
            'activate button
            cmd_ok.Enabled = True
        End If
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        ' ID 0 tells the caller that nothing was chosen.
        WSS.TXB.ID = 0
        Me.Close()
    End Sub

    Private Sub check_nur_form_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_nur_form.CheckedChanged
        filter_query()
    End Sub

    Private Sub check_nur_fach_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_nur_fach.CheckedChanged
        filter_query()
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        If GridEX1.RecordCount = 0 Then
            Exit Sub
        Else
            WSS.TXB.ID = GridEX1.SelectedItems(0).GetRow.Cells("ID").Value
            WSS.TXB.name = GridEX1.SelectedItems(0).GetRow.Cells("name").Value
            Me.Close()
        End If
    End Sub

    Private Sub frm_txb_choice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        filter_query()
    End Sub
End Class
