' A Windows form that builds a simple SELECT statement from the tables and fields of an OLE DB
' data source. Named connection strings are loaded into ht_dbconnection. Choosing a connection
' opens the shared DBConnection and lists its tables through lot, and choosing a table lists that
' table's fields. Picked fields are kept as "table.field" in arr_sql_field, with their tables in
' arr_sql_table. update_sql turns these two lists into text, update_criteria expands them into
' every field of the used tables, and update_datagrid fills grid1, all through the connection
' opened by update_table_list.
Imports System.Data.OleDb
Imports System.Text

Public Class test
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a running number starting at 1 to each listbox made by clone_listbox; its count also
    ''' sets how far each clone is shifted.
    ''' </summary>
    Dim ht As New Hashtable
    ''' <summary>
    ''' Keys are the connection names shown in cmb_connection; values are the matching connection
    ''' strings.
    ''' </summary>
    Dim ht_dbconnection As New Hashtable
    ''' <summary>
    ''' Holds "table.field" entries in the order picked, without duplicates, kept in step with
    ''' sql_field_list; it becomes the SELECT column list.
    ''' </summary>
    Dim arr_sql_field As New ArrayList
    ''' <summary>
    ''' Holds the distinct tables that still have at least one picked field; it becomes the FROM
    ''' list.
    ''' </summary>
    Dim arr_sql_table As New ArrayList
    ''' <summary>
    ''' A single connection is reused by the table, field, criteria and grid steps, and it is
    ''' reopened only when the chosen connection string changes.
    ''' </summary>
    Private DBConnection As New OleDb.OleDbConnection
    Private ConnString As String
    Private lot As New list_of_tables
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent so the combo box and containers already exist; selecting
        ' the first connection there raises the combo's change event, which loads the tables.
        Me.form_init()
        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.clone_listbox(Me.table_list)
    End Sub
    ''' <summary>
    ''' Sizes the new listbox like obj and moves it right by 10 pixels per registered listbox, so
    ''' the third clone sits 30 pixels right of obj; obj is late bound and needs Top, Width, Height
    ''' and Left.
    ''' </summary>
    Function clone_listbox(ByVal obj As Object) As Control

        Dim result As Control
        Dim new_listbox As New ListBox
        new_listbox.Visible = False
        Me.Controls.Add(new_listbox)
        Me.Controls.Add(new_listbox)
        Me.ht.Add(Me.ht.Count + 1, new_listbox)
        new_listbox.Top = obj.Top
        new_listbox.Width = obj.width
        new_listbox.Height = obj.height
        new_listbox.Left = obj.Left + (10 * Me.ht.Count)
        new_listbox.Visible = True
        Return result
    End Function
    Private Sub form_init()
        Me.fill_connectionlist()
        Me.show_container("fields")
    End Sub
    Private Sub fill_connectionlist()
        ' Fills ht_dbconnection from the rows of t_connections.
        db_functions.fill_hash_with_access_query(Me.ht_dbconnection, "select * from t_connections")

        Me.cmb_connection.Items.Clear()
        ' Hashtable keys come out in no set order, so the combo order can differ from the table's
        ' row order.
        For Each l_key As Object In Me.ht_dbconnection.Keys
            Me.cmb_connection.Items.Add(l_key.ToString)
        Next
        ' With no connections, nothing is selected and no connection is opened.
        If Me.cmb_connection.Items.Count > 0 Then
            Me.cmb_connection.SelectedIndex = 0
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub
    Private Sub update_table_list()
        Me.ConnString = Me.ht_dbconnection.Item(Me.cmb_connection.Text)
        ' Choosing the connection that is already open returns at once and keeps the current table
        ' list.
        If Me.DBConnection.ConnectionString = Me.ConnString Then
            Exit Sub
        Else
            If Me.DBConnection.State = ConnectionState.Open Then
                Me.DBConnection.Close()
            End If
        End If

        ' If opening or listing fails, the message and stack trace are shown, and the table list
        ' keeps its earlier contents when Clear was not reached.
        Try

            Me.DBConnection.ConnectionString = Me.ConnString
            Me.DBConnection.Open()

            Dim l_return As ArrayList
            l_return = New ArrayList
            Me.lot.get_tables(Me.DBConnection, l_return)
            Dim l_obj As Object
            Me.table_list.Items.Clear()
            For Each l_obj In l_return
                Me.table_list.Items.Add(l_obj.ToString)
            Next
            ' Selecting the first table raises table_list_SelectedIndexChanged, which fills the
            ' field list.
            If Me.table_list.Items.Count > 0 Then
                Me.table_list.SelectedIndex = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message + Chr(13) + ex.StackTrace, MsgBoxStyle.Exclamation)

        Finally

        End Try

    End Sub
    Private Sub update_field_list()
        Dim l_return As New ArrayList
        Me.lot.get_table_fields(Me.DBConnection, Me.table_list.SelectedItem.ToString, l_return)
        Dim l_obj As Object
        Me.field_list.Items.Clear()
        For Each l_obj In l_return
            Me.field_list.Items.Add(l_obj.ToString)
        Next
    End Sub
    Private Sub cmb_connection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_connection.SelectedIndexChanged
        Me.update_table_list()
    End Sub

    Private Sub table_list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles table_list.SelectedIndexChanged

        If Me.table_list.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Me.update_field_list()
    End Sub


    ''' <summary>
    ''' Picking id and name while orders is selected adds "orders.id" and "orders.name", records
    ''' "orders" once, and skips fields that are already listed.
    ''' </summary>
    Private Sub cmd_addfield_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_addfield.Click
        Dim item As Object
        For Each item In Me.field_list.SelectedItems
            If Me.arr_sql_field.Contains(Me.table_list.SelectedItem.ToString + "." + item.ToString) Then
            Else
                Me.arr_sql_field.Add(Me.table_list.SelectedItem.ToString + "." + item.ToString)
                If Me.arr_sql_table.Contains(Me.table_list.SelectedItem.ToString) Then
                Else
                    Me.arr_sql_table.Add(Me.table_list.SelectedItem.ToString)
                End If
                Me.sql_field_list.Items.Add(Me.table_list.SelectedItem.ToString + "." + item.ToString)
            End If

        Next
    End Sub

    Private Sub cmd_removefield_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_removefield.Click

        ' The selection is copied first, because removing items from the list while looping over
        ' SelectedItems would change the collection being looped over.
        Dim p_array As New ArrayList
        Dim p_item As Object
        Dim p_del_item As Object
        Dim t_arr As Object
        For Each p_item In Me.sql_field_list.SelectedItems
            p_array.Add(p_item)

        Next
        Dim sb As New StringBuilder
        For Each p_del_item In p_array
            Me.sql_field_list.Items.Remove(p_del_item)
            Me.arr_sql_field.Remove(p_del_item)

            sb.Length = 0
            ' The table name is the text before the first dot of "table.field".
            t_arr = Split(p_del_item.ToString, ".")
            sb.Append(t_arr(0))

            If Me.arr_sql_table.Contains(sb.ToString) Then
                Dim still_used As Boolean = False
                ' A table is dropped only when no remaining field starts with its name plus a dot;
                ' removing orders.id while orders.name remains keeps orders.
                For Each l_field As Object In Me.arr_sql_field
                    If l_field.ToString.StartsWith(sb.ToString + ".") Then
                        still_used = True
                    End If
                Next
                If Not still_used Then
                    Me.arr_sql_table.Remove(sb.ToString)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides every ContainerControl and shows only the one whose Tag matches, placed at 8,8 with a
    ''' fixed height of 312.
    ''' </summary>
    Private Sub show_container(ByVal tag_string As String)
        Dim cont As Object
        For Each cont In Me.Controls
            If TypeOf (cont) Is ContainerControl Then
                cont.visible = False
                If cont.tag = tag_string Then
                    cont.left = 8
                    cont.top = 8
                    cont.width = Me.Width - 24
                    cont.height = 312
                    cont.backcolor = Me.BackColor
                    cont.visible = True
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Lists every field of each used table, not only the picked ones, by querying again through
    ''' DBConnection; l_fields is cleared for each table.
    ''' </summary>
    Private Sub update_criteria()
        Me.list_all_sql_fields.Items.Clear()
        Dim l_fields As New ArrayList
        Dim item As Object
        Dim item_field As Object
        For Each item In Me.arr_sql_table

            l_fields.Clear()
            Me.lot.get_table_fields(Me.DBConnection, item.ToString, l_fields)
            For Each item_field In l_fields
                Me.list_all_sql_fields.Items.Add(item.ToString + "." + item_field.ToString)
            Next
        Next
    End Sub
    ''' <summary>
    ''' With nothing picked the result is "SELECT  FROM ", because neither trim runs.
    ''' </summary>
    Private Sub update_sql()
        Dim sb As New StringBuilder
        Dim item As Object
        sb.Append("SELECT ")
        For Each item In Me.arr_sql_field
            sb.Append(item.ToString + " , ")
        Next
        ' Drops the trailing " , ". With fields a.x and b.y this yields "SELECT a.x , b.y FROM a ,
        ' b". The separator is only dropped when at least one item was appended.
        If Me.arr_sql_field.Count > 0 Then
            sb.Length = sb.Length - 3
        End If
        sb.Append(" FROM ")
        For Each item In Me.arr_sql_table
            sb.Append(item.ToString + " , ")
        Next
        If Me.arr_sql_table.Count > 0 Then
            sb.Length = sb.Length - 3
        End If
        Me.txt_sql.Text = sb.ToString
    End Sub

    Private Sub update_datagrid()
        ' Passes whatever txt_sql holds, including manual edits, to lot together with grid1.
        Me.lot.DBGrid_Fill_Oledb(Me.DBConnection, Me.txt_sql.Text, Me.grid1)
    End Sub
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged

        ' The tab's Tag picks the refresh and other tags do nothing; the SQL text is rebuilt only
        ' by btn_generate.
        Select Case Me.TabControl.SelectedTab.Tag

            Case "criteria"
                Me.update_criteria()
            Case "datagrid"

                Me.update_datagrid()
        End Select
    End Sub

    Private Sub btn_generate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_generate.Click
        Me.update_sql()
    End Sub

    Private Sub Tab_spalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab_spalten.Click

    End Sub
End Class
