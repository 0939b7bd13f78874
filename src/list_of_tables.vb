Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls

Public Class list_of_tables

    ''' <summary>
    ''' Every fill method below goes through here, so each call runs its query anew; Fill opens a
    ''' closed conn itself and closes it again.
    ''' </summary>
    Private Shared Function get_datatable(ByVal conn As OleDbConnection, ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(sql, conn)
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Column 0 becomes the value, and the shown text comes from a column named DisplayMember,
    ''' which the SQL must return.
    ''' </summary>
    Public Shared Sub JanusCombo_Fill_Oledb(ByVal conn As OleDbConnection, ByVal sql As String, ByVal combo As MultiColumnCombo)
        Dim dt As DataTable = get_datatable(conn, sql)
        Dim col As DataColumn
        combo.DataSource = Nothing
        combo.ValueMember = dt.Columns(0).ColumnName
        combo.DisplayMember = "DisplayMember"
        combo.DataSource = dt
        ' Dropdown: alle Spalten ausser ID (und DisplayMember, wenn es andere gibt)
        combo.DropDownList.Columns.Clear()
        For Each col In dt.Columns
            ' Lists every column but column 0, and DisplayMember only when it is the sole other
            ' column: ID, DisplayMember shows DisplayMember, but ID, DisplayMember, Name shows
            ' only Name.
            If col.Ordinal > 0 AndAlso (col.ColumnName <> "DisplayMember" OrElse dt.Columns.Count = 2) Then
                With combo.DropDownList.Columns.Add(col.ColumnName)
                    .DataMember = col.ColumnName
                    .Caption = col.ColumnName
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' With retrieve_structure the grid rebuilds its columns from the new table; otherwise its
    ''' existing column layout is kept.
    ''' </summary>
    Public Sub DBJanusGrid_Fill_Oledb(ByVal conn As OleDbConnection, ByVal sql As String, ByVal grid As GridEX, ByVal retrieve_structure As Boolean)
        grid.DataSource = get_datatable(conn, sql)
        If retrieve_structure Then
            grid.RetrieveStructure()
        End If
    End Sub

    Public Sub Fill_ListBox_With_Sql(ByVal conn As OleDbConnection, ByVal sql As String, ByVal list As ListBox)
        Dim row As DataRow
        list.Items.Clear()
        For Each row In get_datatable(conn, sql).Rows
            list.Items.Add(row(0).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Column 0 gives each child's text and column 1 its Tag, so the SQL needs two columns; a
    ''' negative image takes the parent's ImageIndex.
    ''' </summary>
    Public Sub Fill_Node_With_Sql(ByVal conn As OleDbConnection, ByVal sql As String, ByVal node As TreeNode, ByVal image As Integer)
        Dim row As DataRow
        Dim subnode As TreeNode
        If image < 0 Then image = node.ImageIndex
        node.Nodes.Clear()
        For Each row In get_datatable(conn, sql).Rows
            subnode = node.Nodes.Add(row(0).ToString)
            subnode.Tag = row(1)
            subnode.ImageIndex = image
            subnode.SelectedImageIndex = image
        Next
    End Sub

    ''' <summary>
    ''' Appends to result without clearing it; conn must already be open, as GetOleDbSchemaTable
    ''' requires.
    ''' </summary>
    Public Sub get_tables(ByVal conn As OleDbConnection, ByVal result As ArrayList)
        Dim row As DataRow
        ' Restricting TABLE_TYPE to TABLE leaves out views and system tables.
        For Each row In conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows
            result.Add(row("TABLE_NAME").ToString)
        Next
    End Sub

    Public Sub get_table_fields(ByVal conn As OleDbConnection, ByVal table As String, ByVal result As ArrayList)
        Dim col As DataColumn
        ' The condition is never true, so no rows are read and only the column names arrive.
        For Each col In get_datatable(conn, "select * from [" & table & "] where 1 = 0").Columns
            result.Add(col.ColumnName)
        Next
    End Sub

    Public Sub DBGrid_Fill_Oledb(ByVal conn As OleDbConnection, ByVal sql As String, ByVal grid As System.Windows.Forms.DataGrid)
        grid.DataSource = get_datatable(conn, sql)
    End Sub
End Class
