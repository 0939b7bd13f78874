' Shows and edits the settings of one report field. get_values_from_report must be called first.
' It loads the subject-area titles from t_fachbereit into the grid and into generated checkbox and
' combobox pairs, and fills the text-block choices from the .txt files in the TB folder. It then
' reads the saved settings for the given control from T_FIELDEF. After that, the checkbox and
' radio events enable only the inputs of the chosen mode, and the grid handlers colour each row by
' its check column.
Option Explicit On 

Imports Janus.Windows.GridEX
Imports DataDynamics.ActiveReports
Imports System.Text

Public Class my_container

    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Folder whose .txt file names become the choices in cmb_default, in every generated combobox
    ''' and in the grid's TXB value list; only the names are used, not the file contents.
    ''' </summary>
    Dim txb_path As String = WSS.AppPath & "\TB\"
    ''' <summary>
    ''' Must be set before get_values_from_report, because every T_FIELDEF query there filters on
    ''' it.
    ''' </summary>
    Public rep_table As String
    ''' <summary>
    ''' Filled in get_values_from_report from "select title,id" on t_fachbereit; nothing in this
    ''' file reads it again.
    ''' </summary>
    Public fach_id As New Hashtable
    Private lot As New list_of_tables

    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        radio_keine.Checked = True

    End Sub

    ''' <summary>
    ''' Takes a report control as a late-bound Object and fills the form from it. Nothing here
    ''' clears CC or cmb_default, so a repeated call adds their entries again.
    ''' </summary>
    Public Sub get_values_from_report(ByVal obj As Object)
        Dim txb_directory As New IO.DirectoryInfo(txb_path)
        Dim TB As IO.FileInfo
        Dim count As Int32
        Dim sb As New Text.StringBuilder
        'For the Value List of Combobox
        Dim gvi As GridEXValueListItem
        Dim cmb As ComboBox
        Dim chk As System.Windows.Forms.CheckBox
        Dim num_of_fachbereit As Integer

        db_functions.fill_object_with_values(LBox, "select title from t_fachbereit")
        ' Upper bound of the pair loop, one less than the title count: 3 titles give 0 to 2, and
        ' an empty table gives -1, so no pairs are built.
        num_of_fachbereit = LBox.Items.Count - 1
        db_functions.fill_hash_with_access_query(fach_id, "select title,id from t_fachbereit")

        GridEX1.RootTable = New GridEXTable
        GridEX1.RootTable.ColumnSets.Add()
        lot.DBJanusGrid_Fill_Oledb(WSS.access_connection, "select id,title from t_fachbereit", GridEX1, True)
        Dim dt As DataTable = CType(GridEX1.DataSource, DataTable)
        ' The check column exists only in the DataTable, not in the query. Every row starts as
        ' False, so FormattingRow first paints every row gray.
        dt.Columns.Add(New DataColumn("check", GetType(Boolean)))
        For Each row As DataRow In dt.Rows
            row.Item("check") = False
        Next

        Dim column As New GridEXColumn()
        column.Key = "check"
        ' Inserted at index 0 because GridEX1_FormattingRow reads Cells(0) as this check value.
        GridEX1.RootTable.Columns.Insert(0, column)
        GridEX1.RootTable.Columns("check").DataMember = "check"
        GridEX1.RootTable.Columns("check").Key = "check"
        GridEX1.RootTable.Columns("check").EditType = EditType.CheckBox
        GridEX1.RootTable.Columns("check").ColumnType = ColumnType.CheckBox

        'add column and add value to it
        dt.Columns.Add(New DataColumn("TXB", GetType(String)))
        GridEX1.RootTable.Columns.Add("TXB")
        GridEX1.RootTable.Columns("TXB").EditType = EditType.ComboBox
        GridEX1.RootTable.Columns("TXB").HasValueList = True
        GridEX1.RootTable.Columns("TXB").DataMember = "TXB"
        GridEX1.RootTable.Columns("TXB").Key = "TXB"
        GridEX1.RootTable.Columns("id").Visible = False

        ' Each file name is both the shown text and the stored value of a TXB cell, and is also
        ' added to cmb_default.
        For Each TB In txb_directory.GetFiles("*.txt")
            Me.cmb_default.Items.Add(TB.Name)
            gvi = New GridEXValueListItem
            gvi.Text = TB.Name
            gvi.Value = gvi.Text
            GridEX1.RootTable.Columns("TXB").ValueList.Add(gvi)
            count = count + 1
        Next

        ' Builds one checkbox and one combobox per title, in LBox order. Both share Top = counter
        ' * checkbox height + 5, so row 2 with a height of 24 sits at 53.
        For counter As Integer = 0 To num_of_fachbereit
            chk = New System.Windows.Forms.CheckBox
            chk.Name = "checkbox"
            cmb = New ComboBox
            cmb.Name = "combobox"
            chk.Top = counter * chk.Height + 5
            chk.Text = LBox.Items(counter).ToString
            CC.Controls.Add(chk)
            AddHandler chk.CheckedChanged, AddressOf my_check_handler
            cmb.Top = counter * chk.Height + 5
            cmb.Left = Me.cmb_default.Left - Me.txb_box.Left - 7
            cmb.Width = Me.cmb_default.Width
            cmb.Anchor = Me.cmb_default.Anchor
            cmb.DropDownStyle = Me.cmb_default.DropDownStyle
            ' The combobox Tag holds its checkbox's text, which is how my_check_handler finds the
            ' partner. The combo stays disabled until that checkbox is checked.
            cmb.Tag = chk.Text
            cmb.Enabled = False
            Me.CC.Controls.Add(cmb)
            ' The folder is read again for each row, so every combobox lists the same names as
            ' cmb_default.
            For Each TB In txb_directory.GetFiles("*.txt")
                cmb.Items.Add(TB.Name)
            Next
        Next

        'Field Properties einstellen
        Select Case db_functions.get_datadynamics_type(obj)
            ' For text boxes, the settings come from T_FIELDEF rows matching rep_table and the
            ' control's name, with single quotes doubled inside the SQL literals.
            Case DataDynamicsType.textbox
                txt_title.Text = CType(obj.tag, String)
                txt_content.Text = CType(obj.text, String)
                sb.Length = 0
                sb.Append("SELECT DISTINCT beh")
                sb.Append(" FROM T_FIELDEF")
                sb.Append(" WHERE ")
                sb.Append("rep_table = '" & Replace(rep_table, "'", "''") & "' ")
                sb.Append("AND field_name = '" & Replace(CType(obj.name, String), "'", "''") & "' ")
                ' beh values 0, 1 and 2 select the free, should and must radios; any other number
                ' leaves all three unchanged.
                Select Case CInt(db_functions.one_shot_query(sb.ToString, False))
                    Case 0
                        Me.rb_free.Checked = True
                    Case 1
                        Me.rb_should.Checked = True
                    Case 2
                        Me.rb_must.Checked = True
                End Select
                ' A row with fach_id 0 holds one setting for all areas, either "keine" or a file
                ' name. An empty result means there is no such row, so the per-area rows are read
                ' instead.
                sb.Length = 0
                sb.Append("select distinct txb_id from t_fieldef where ")
                sb.Append("rep_table = '" & Replace(rep_table, "'", "''") & "' ")
                sb.Append("AND field_name = '" & Replace(CType(obj.name, String), "'", "''") & "' ")
                sb.Append("AND fach_id = 0")
                Dim result_txb As String = db_functions.one_shot_query(sb.ToString, False)
                Select Case result_txb
                    Case ""
                        'd.h. es gibt Fachbereite
                        Dim fach_bereits As New Hashtable
                        'Alle Bereits im Report selektierten Fachbereite in eine Hash
                        sb.Length = 0
                        ' Fills a hash keyed by subject title with txb_id as the value, so the
                        ' lookups below go by checkbox text.
                        sb.Append("SELECT T_FACHBEREIT.title, T_FIELDEF.txb_id")
                        sb.Append(" FROM T_FIELDEF INNER JOIN T_FACHBEREIT ON T_FIELDEF.fach_id = T_FACHBEREIT.id")
                        sb.Append(" WHERE ")
                        sb.Append("rep_table = '" & Replace(rep_table, "'", "''") & "' ")
                        sb.Append("AND field_name = '" & Replace(CType(obj.name, String), "'", "''") & "' ")
                        db_functions.fill_hash_with_access_query(fach_bereits, sb.ToString)
                        ' Relies on each checkbox being added to CC just before its combobox. When
                        ' a combobox is reached, chk still holds its partner, so the combo gets
                        ' the txb_id saved for that title. Checking a checkbox also raises
                        ' my_check_handler, which enables its combobox.
                        For Each [ctrl] As Control In Me.CC.Controls
                            If TypeOf ([ctrl]) Is System.Windows.Forms.CheckBox Then
                                chk = CType([ctrl], System.Windows.Forms.CheckBox)
                                If fach_bereits.ContainsKey(chk.Text) Then
                                    chk.Checked = True
                                    Me.radio_fachbereit.Checked = True
                                End If
                            End If
                            If TypeOf ([ctrl]) Is ComboBox Then
                                cmb = CType([ctrl], ComboBox)
                                If fach_bereits.ContainsKey(chk.Text) Then
                                    cmb.Text = CType(fach_bereits(chk.Text), String)
                                End If
                            End If
                        Next
                    ' "keine" means no text block is used.
                    Case "keine"
                        Me.radio_keine.Checked = True
                    ' Any other value is taken as a file name and shown in cmb_default.
                    Case Else
                        Me.radio_default.Checked = True
                        cmb_default.Text = result_txb
                End Select

            Case DataDynamicsType.checkbox
                txt_title.Text = CType(obj.text, String)
                check_ja_nein.Checked = CType(obj.checked, Boolean)

            Case DataDynamicsType.label
                txt_content.Text = CType(obj.text, String)
                ' A label without a Tag keeps only its content.
                If obj.tag Is Nothing Then Exit Select
                ' A Tag starting with "_" leaves the title empty. Otherwise the title is the
                ' second "="-separated piece of the part before the first ";", so "a=b;c=d" gives
                ' "b".
                If Not Mid$(CType(obj.tag, String), 1, 1) = "_" Then
                    Dim val_split_1, val_split_2 As Object
                    Dim val As String
                    val_split_1 = Split(CType(obj.tag, String), ";")
                    val_split_2 = Split(val_split_1(0), "=")
                    val = CType(val_split_2(1), String)
                    txt_title.Text = val
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged of each generated checkbox. The first control in CC whose Tag equals
    ''' the sender's text is enabled or disabled along with it; with duplicate titles, only the
    ''' first matching combobox follows.
    ''' </summary>
    Private Sub my_check_handler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim [chk_ctrl] As Control
        For Each [chk_ctrl] In Me.CC.Controls
            If [chk_ctrl].Tag = sender.text Then
                If CBool(sender.checked) Then
                    [chk_ctrl].Enabled = True
                Else
                    [chk_ctrl].Enabled = False
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The generated pairs can be used only while the per-area mode is selected.
    ''' </summary>
    Private Sub radio_fachbereit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radio_fachbereit.CheckedChanged
        If Me.radio_fachbereit.Checked Then
            Me.CC.Enabled = True
        Else
            Me.CC.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' cmb_default can be used only while the default-file mode is selected.
    ''' </summary>
    Private Sub radio_default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radio_default.CheckedChanged
        If Me.radio_default.Checked Then
            Me.cmb_default.Enabled = True
        Else
            Me.cmb_default.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only edits in the check column change styles. The value is read from the current row, and
    ''' the style is put on the first selected row.
    ''' </summary>
    Private Sub GridEX1_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEX1.CellValueChanged
        If e.Column.EditType = EditType.CheckBox Then
            Dim checked As Boolean
            checked = CBool(GridEX1.GetValue(e.Column.Index))
            If checked Then
                Me.GridEX1.GetRow(GridEX1.SelectedItems.Item(0).Position).RowStyle = Me.GridEX1.FormatStyles("azure")
            Else
                Me.GridEX1.GetRow(GridEX1.SelectedItems.Item(0).Position).RowStyle = Me.GridEX1.FormatStyles("gray")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paints each row as it is formatted: azure when its first cell (the check column) is True,
    ''' gray otherwise. Both format styles must exist on GridEX1.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As RowLoadEventArgs) Handles GridEX1.FormattingRow
        If e.Row.Cells(0).Value = True Then
            e.Row.RowStyle = Me.GridEX1.FormatStyles("azure")
        Else
            e.Row.RowStyle = Me.GridEX1.FormatStyles("gray")
        End If
    End Sub
End Class
