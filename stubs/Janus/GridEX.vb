' Stand-in for the Janus GridEX grid: GridEX on a DataGridView, its table/column/row model, layout XML, enums and event args.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.Janus.Windows.GridEX

    ''' <summary>
    ''' Maps a GridEX-style model of tables, columns, rows and cells onto a DataGridView subclass
    ''' bound to a DataView taken from DataSource. Column or table changes call StructureChanged,
    ''' which marks the grid dirty and posts one EnsureView through BeginInvoke once a handle
    ''' exists, and no rebuild happens between BeginInit and EndInit. EnsureView rebuilds every view
    ''' column, tags it with its GridEXColumn, and puts back the current row. Rows and cells hold
    ''' only a position in the DataView. Per-row styles are kept by DataRow and applied in
    ''' CellFormatting, and layout XML is read and written from the column and style state.
    ''' </summary>
    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum ButtonAppearance
        [Default]
        Regular
        Flat
    End Enum

    Public Enum SelectionMode
        SingleSelection
        MultipleSelection
    End Enum

    Public Enum ComboStyle
        Combo
        DropDownList
    End Enum

    Public Enum ImageVerticalAlignment
        Center
        Near
        Far
    End Enum

    Public Enum GridLineStyle
        Solid
        Light
    End Enum

    Public Enum CellSelectionMode
        EntireRow
        SingleCell
    End Enum

    Public Enum EditType
        TextBox
        NoEdit
        CheckBox
        DropDownList
        ComboBox
    End Enum

    Public Enum ColumnType
        Text
        CheckBox
    End Enum

    Public Enum ButtonStyle
        NoButton
        Ellipsis
    End Enum

    Public Enum TextAlignment
        Empty
        Near
        Center
        Far
    End Enum

    Public Enum RowType
        Record
        GroupHeader
    End Enum

    Public Enum ConditionOperator
        Equal
        NotEqual
    End Enum

    Public Class GridEXLayout
        Public Property LayoutString As String = ""
    End Class

    Public Class GridEXControlStyle
        Public Property ButtonAppearance As ButtonAppearance = ButtonAppearance.Default
    End Class

    Public Class GridEXFormatStyle
        Public Property Key As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BackColorGradient As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
    End Class

    Public Class GridEXFormatStyleCollection
        Inherits Collection(Of GridEXFormatStyle)
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As GridEXFormatStyle
            Get
                For Each s As GridEXFormatStyle In Me
                    If String.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class GridEXValueListItem
        Public Property Text As String = ""
        Public Property Value As Object
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class GridEXValueListItemCollection
        Inherits Collection(Of GridEXValueListItem)
        Friend Function TextOf(ByVal value As Object) As String
            For Each it As GridEXValueListItem In Me
                If GridEX.SameValue(it.Value, value) Then Return it.Text
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' This column set has no members, so nothing can be added to it or captioned, and the grid
    ''' never draws it; in the GridEX library a column set groups columns under a shared header.
    ''' </summary>
    Public Class GridEXColumnSet
    End Class

    Public Class GridEXColumnSetCollection
        Inherits Collection(Of GridEXColumnSet)
        Public Overloads Function Add() As GridEXColumnSet
            Dim s As New GridEXColumnSet
            Add(s)
            Return s
        End Function
    End Class

    Public Class GridEXColumn
        Friend m_table As GridEXTable
        Private m_member As String = ""
        Private m_caption As String
        Private m_visible As Boolean = True
        Friend m_width As Integer = 100
        Friend m_position As Integer = -1
        Private ReadOnly m_values As New GridEXValueListItemCollection
        Private ReadOnly m_cellStyle As New GridEXFormatStyle

        Public Sub New()
        End Sub

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Private Sub Changed()
            If m_table IsNot Nothing AndAlso m_table.m_grid IsNot Nothing Then m_table.m_grid.StructureChanged()
        End Sub

        Friend ReadOnly Property Member() As String
            Get
                If m_member <> "" Then Return m_member
                Return Key
            End Get
        End Property

        Friend ReadOnly Property ViewColumn() As DataGridViewColumn
            Get
                If m_table Is Nothing OrElse m_table.m_grid Is Nothing Then Return Nothing
                For Each c As DataGridViewColumn In m_table.m_grid.Grid.Columns
                    If c.Tag Is Me Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Property Key() As String = ""

        Public Property DataMember() As String
            Get
                Return m_member
            End Get
            Set(ByVal value As String)
                m_member = value
                Changed()
            End Set
        End Property

        Public Property Caption() As String
            Get
                If m_caption Is Nothing Then Return Key
                Return m_caption
            End Get
            Set(ByVal value As String)
                m_caption = value
                Dim c As DataGridViewColumn = ViewColumn
                If c IsNot Nothing Then c.HeaderText = Caption
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_width
            End Get
            Set(ByVal value As Integer)
                m_width = Math.Max(value, 2)
                Dim c As DataGridViewColumn = ViewColumn
                If c IsNot Nothing Then c.Width = m_width
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                Dim c As DataGridViewColumn = ViewColumn
                If c IsNot Nothing Then c.Visible = value
            End Set
        End Property

        Public Property Position() As Integer
            Get
                Dim c As DataGridViewColumn = ViewColumn
                If c IsNot Nothing Then Return c.DisplayIndex
                If m_position >= 0 Then Return m_position
                Return Index
            End Get
            Set(ByVal value As Integer)
                m_position = value
                Changed()
            End Set
        End Property

        Public Property EditType() As EditType = EditType.TextBox

        Public Property ColumnType() As ColumnType = ColumnType.Text

        Public Property ButtonStyle() As ButtonStyle = ButtonStyle.NoButton

        Public Property HasValueList() As Boolean

        Public Property TextAlignment() As TextAlignment

        Public Property HeaderAlignment() As TextAlignment

        Public ReadOnly Property ValueList() As GridEXValueListItemCollection
            Get
                Return m_values
            End Get
        End Property

        Public ReadOnly Property CellStyle() As GridEXFormatStyle
            Get
                Return m_cellStyle
            End Get
        End Property

        Public ReadOnly Property Index() As Integer
            Get
                If m_table Is Nothing Then Return -1
                Return m_table.Columns.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class GridEXColumnCollection
        Inherits Collection(Of GridEXColumn)
        Private ReadOnly m_table As GridEXTable

        Friend Sub New(ByVal table As GridEXTable)
            m_table = table
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As GridEXColumn
            Get
                For Each c As GridEXColumn In Me
                    If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Overloads Function Add(ByVal key As String) As GridEXColumn
            Dim c As New GridEXColumn(key)
            Add(c)
            Return c
        End Function

        Private Sub Changed()
            If m_table.m_grid IsNot Nothing Then m_table.m_grid.StructureChanged()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridEXColumn)
            item.m_table = m_table
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As GridEXColumn)
            item.m_table = m_table
            MyBase.SetItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
    End Class

    Public Class GridEXTable
        Friend m_grid As GridEX
        Private ReadOnly m_columns As GridEXColumnCollection
        Private ReadOnly m_sets As New GridEXColumnSetCollection

        Public Sub New()
            m_columns = New GridEXColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns() As GridEXColumnCollection
            Get
                Return m_columns
            End Get
        End Property

        Public ReadOnly Property ColumnSets() As GridEXColumnSetCollection
            Get
                Return m_sets
            End Get
        End Property
    End Class

    Public Class GridEXCell
        Private ReadOnly m_row As GridEXRow
        Private ReadOnly m_column As GridEXColumn
        Private ReadOnly m_member As String

        Friend Sub New(ByVal row As GridEXRow, ByVal column As GridEXColumn, ByVal member As String)
            m_row = row
            m_column = column
            m_member = member
        End Sub

        Public ReadOnly Property Column() As GridEXColumn
            Get
                Return m_column
            End Get
        End Property

        Public Property Value() As Object
            Get
                Dim drv As DataRowView = m_row.DataRowView
                If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(m_member) Then Return Nothing
                Return drv(m_member)
            End Get
            Set(ByVal value As Object)
                Dim drv As DataRowView = m_row.DataRowView
                If drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(m_member) Then Return
                If value Is Nothing Then value = DBNull.Value
                drv.Row(m_member) = value
                m_row.Grid.InvalidateRow(m_row.Position)
            End Set
        End Property

        Public ReadOnly Property Text() As String
            Get
                Dim v As Object = Value
                If m_column IsNot Nothing Then
                    Dim t As String = m_column.ValueList.TextOf(v)
                    If t IsNot Nothing Then Return t
                End If
                If v Is Nothing OrElse v Is DBNull.Value Then Return ""
                Return v.ToString()
            End Get
        End Property
    End Class

    Public Class GridEXRow
        Private ReadOnly m_grid As GridEX
        Private ReadOnly m_index As Integer

        Friend Sub New(ByVal grid As GridEX, ByVal index As Integer)
            m_grid = grid
            m_index = index
        End Sub

        Friend ReadOnly Property Grid() As GridEX
            Get
                Return m_grid
            End Get
        End Property

        Friend ReadOnly Property DataRowView() As DataRowView
            Get
                Dim v As DataView = m_grid.View
                If v Is Nothing OrElse m_index < 0 OrElse m_index >= v.Count Then Return Nothing
                Return v(m_index)
            End Get
        End Property

        Public ReadOnly Property Position() As Integer
            Get
                Return m_index
            End Get
        End Property

        ''' <summary>
        ''' Always Record in this stub, because no grouping is ever built; the GridEX library gives
        ''' GroupHeader for the header rows of a grouped grid.
        ''' </summary>
        Public ReadOnly Property RowType() As RowType
            Get
                Return RowType.Record
            End Get
        End Property

        ''' <summary>
        ''' Always returns an empty array in this stub, so code that walks grouped or child rows
        ''' finds nothing; the GridEX library returns the rows under a group header or parent row.
        ''' </summary>
        Public Function GetChildRows() As GridEXRow()
            Return New GridEXRow() {}
        End Function

        Public ReadOnly Property Cells(ByVal index As Integer) As GridEXCell
            Get
                Dim c As GridEXColumn = m_grid.RootTable.Columns(index)
                Return New GridEXCell(Me, c, c.Member)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal key As String) As GridEXCell
            Get
                Dim c As GridEXColumn = m_grid.RootTable.Columns(key)
                If c Is Nothing Then Return New GridEXCell(Me, Nothing, key)
                Return New GridEXCell(Me, c, c.Member)
            End Get
        End Property

        Public Property RowStyle() As GridEXFormatStyle
            Get
                Dim drv As DataRowView = DataRowView
                Dim s As GridEXFormatStyle = Nothing
                If drv IsNot Nothing Then m_grid.m_rowStyles.TryGetValue(drv.Row, s)
                Return s
            End Get
            Set(ByVal value As GridEXFormatStyle)
                Dim drv As DataRowView = DataRowView
                If drv Is Nothing Then Return
                Dim old As GridEXFormatStyle = RowStyle
                If value Is Nothing Then m_grid.m_rowStyles.Remove(drv.Row) Else m_grid.m_rowStyles(drv.Row) = value
                If old IsNot value Then m_grid.InvalidateRow(m_index)
            End Set
        End Property
    End Class

    Public Class GridEXSelectedItem
        Private ReadOnly m_grid As GridEX
        Private ReadOnly m_index As Integer

        Friend Sub New(ByVal grid As GridEX, ByVal index As Integer)
            m_grid = grid
            m_index = index
        End Sub

        Public ReadOnly Property Position() As Integer
            Get
                Return m_index
            End Get
        End Property

        Public ReadOnly Property RowType() As RowType
            Get
                ' Always Record here as well, so a selection never reports a group header row the
                ' way the GridEX library can in a grouped grid.
                Return RowType.Record
            End Get
        End Property

        Public Function GetRow() As GridEXRow
            Return New GridEXRow(m_grid, m_index)
        End Function
    End Class

    Public Class GridEXSelectedItemCollection
        Implements IEnumerable
        Private ReadOnly m_items As New List(Of GridEXSelectedItem)

        Friend Sub New(ByVal grid As GridEX, ByVal rows As List(Of Integer))
            For Each i As Integer In rows
                m_items.Add(New GridEXSelectedItem(grid, i))
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As GridEXSelectedItem
            Get
                If index < 0 OrElse index >= m_items.Count Then Return Nothing
                Return m_items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class GridEXFilterCondition
        Public Sub New()
        End Sub

        Public Sub New(ByVal column As GridEXColumn, ByVal conditionOperator As ConditionOperator, ByVal value1 As Object)
            Me.Column = column
            Me.ConditionOperator = conditionOperator
            Me.Value1 = value1
        End Sub

        Public Property Column() As GridEXColumn
        Public Property ConditionOperator() As ConditionOperator
        Public Property Value1() As Object

        Friend Function Matches(ByVal row As GridEXRow) As Boolean
            Dim same As Boolean = GridEX.SameValue(row.Cells(Column.Index).Value, Value1)
            Return If(ConditionOperator = ConditionOperator.Equal, same, Not same)
        End Function
    End Class

    Public Class RowLoadEventArgs
        Inherits EventArgs
        Private ReadOnly m_row As GridEXRow

        Public Sub New(ByVal row As GridEXRow)
            m_row = row
        End Sub

        Public ReadOnly Property Row() As GridEXRow
            Get
                Return m_row
            End Get
        End Property
    End Class

    Public Class ColumnActionEventArgs
        Inherits EventArgs
        Private ReadOnly m_column As GridEXColumn

        Public Sub New(ByVal column As GridEXColumn)
            m_column = column
        End Sub

        Public ReadOnly Property Column() As GridEXColumn
            Get
                Return m_column
            End Get
        End Property
    End Class

    Friend NotInheritable Class JanusDropDown
        Public Shared Sub Show(ByVal owner As Control, ByVal content As Control)
            Dim f As Form = owner.FindForm()
            If f Is Nothing Then Return
            If content.Parent IsNot f Then f.Controls.Add(content)
            Dim p As Point = f.PointToClient(owner.PointToScreen(New Point(0, owner.Height)))
            If p.Y + content.Height > f.ClientSize.Height Then p.Y = Math.Max(0, p.Y - owner.Height - content.Height)
            If p.X + content.Width > f.ClientSize.Width Then p.X = Math.Max(0, f.ClientSize.Width - content.Width)
            content.Location = p
            content.Visible = True
            content.BringToFront()
        End Sub
    End Class

    ' The DataGridView under GridEX: Ctrl+click adds or removes a row, a right-click on a selected row keeps the
    ' selection, and MouseReleased comes after a column resize has taken its width.
    Friend Class GridView
        Inherits DataGridView

        Public Event MouseReleased As MouseEventHandler

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If Not MultiSelect OrElse hit.Type <> DataGridViewHitTestType.Cell Then
                MyBase.OnMouseDown(e)
                Return
            End If
            If e.Button = MouseButtons.Right AndAlso Rows(hit.RowIndex).Selected Then Return
            Dim toggle As Boolean = e.Button = MouseButtons.Left AndAlso (ModifierKeys And Keys.Control) = Keys.Control
            Dim keep As New List(Of DataGridViewRow)
            For Each r As DataGridViewRow In SelectedRows
                keep.Add(r)
            Next
            MyBase.OnMouseDown(e)
            If Not toggle Then Return
            For Each r As DataGridViewRow In Rows
                Dim sel As Boolean = keep.Contains(r) Xor r.Index = hit.RowIndex
                If r.Selected <> sel Then r.Selected = sel
            Next
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent MouseReleased(Me, e)
        End Sub
    End Class

    Public Class GridEX
        Inherits UserControl
        Implements ISupportInitialize

        Public Event FormattingRow(ByVal sender As Object, ByVal e As RowLoadEventArgs)
        Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CellValueChanged(ByVal sender As Object, ByVal e As ColumnActionEventArgs)
        Public Event ColumnButtonClick(ByVal sender As Object, ByVal e As ColumnActionEventArgs)

        Private WithEvents m_dgv As New GridView
        Private m_table As GridEXTable
        Private m_source As Object
        Private m_view As DataView
        Private m_dirty As Boolean = True
        Private m_building As Boolean
        Private m_initializing As Boolean
        Private m_posted As Boolean
        Private m_current As Integer = -1
        Private m_allowEdit As InheritableBoolean = InheritableBoolean.Default
        Private m_headers As InheritableBoolean = InheritableBoolean.Default
        Private m_autoResize As Boolean
        Private m_selMode As SelectionMode = SelectionMode.SingleSelection
        Private m_layout As GridEXLayout
        Private ReadOnly m_styles As New GridEXFormatStyleCollection
        Private ReadOnly m_formatted As New HashSet(Of DataRow)
        Friend ReadOnly m_rowStyles As New Dictionary(Of DataRow, GridEXFormatStyle)
        Friend ReadOnly m_layoutValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            m_dgv.Dock = DockStyle.Fill
            m_dgv.AutoGenerateColumns = False
            m_dgv.AllowUserToAddRows = False
            m_dgv.AllowUserToDeleteRows = False
            m_dgv.AllowUserToOrderColumns = True
            m_dgv.AllowUserToResizeRows = False
            m_dgv.RowHeadersVisible = False
            m_dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            m_dgv.MultiSelect = False
            m_dgv.BackgroundColor = SystemColors.Window
            m_dgv.BorderStyle = BorderStyle.Fixed3D
            Controls.Add(m_dgv)
            RootTable = New GridEXTable
        End Sub

        Friend ReadOnly Property Grid() As DataGridView
            Get
                Return m_dgv
            End Get
        End Property

        Friend ReadOnly Property View() As DataView
            Get
                Return m_view
            End Get
        End Property

        Friend Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is DBNull.Value Then a = Nothing
            If b Is DBNull.Value Then b = Nothing
            If a Is Nothing OrElse b Is Nothing Then Return a Is Nothing AndAlso b Is Nothing
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not TypeOf a Is Boolean AndAlso Not TypeOf b Is Boolean Then Return CDec(a) = CDec(b)
            Return String.Equals(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase)
        End Function

#Region "Designer properties"
        Public Property AllowEdit() As InheritableBoolean
            Get
                Return m_allowEdit
            End Get
            Set(ByVal value As InheritableBoolean)
                m_allowEdit = value
                StructureChanged()
            End Set
        End Property

        Public Property ColumnHeaders() As InheritableBoolean
            Get
                Return m_headers
            End Get
            Set(ByVal value As InheritableBoolean)
                m_headers = value
                m_dgv.ColumnHeadersVisible = (value <> InheritableBoolean.False)
            End Set
        End Property

        Public Property ColumnAutoResize() As Boolean
            Get
                Return m_autoResize
            End Get
            Set(ByVal value As Boolean)
                m_autoResize = value
                m_dgv.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        Public Property SelectionMode() As SelectionMode
            Get
                Return m_selMode
            End Get
            Set(ByVal value As SelectionMode)
                m_selMode = value
                m_dgv.MultiSelect = (value = SelectionMode.MultipleSelection)
            End Set
        End Property

        Public Property GridLineColor() As Color
            Get
                Return m_dgv.GridColor
            End Get
            Set(ByVal value As Color)
                m_dgv.GridColor = value
            End Set
        End Property

        ''' <summary>
        ''' The properties from here through SelectedFormatStyle only store their values. Nothing in
        ''' this stub reads CellSelectionMode, FlatBorderColor, GridLineStyle, GroupByBoxInfoText,
        ''' GroupByBoxVisible, TreeLineColor or EditorsControlStyle, so setting them changes nothing
        ''' on screen, unlike the GridEX library, which draws with them. RowFormatStyle and
        ''' SelectedFormatStyle, by contrast, are applied to cell colours in CellFormatting.
        ''' </summary>
        Public Property CellSelectionMode() As CellSelectionMode
        Public Property FlatBorderColor() As Color
        Public Property GridLineStyle() As GridLineStyle
        Public Property GroupByBoxInfoText() As String = ""
        Public Property GroupByBoxVisible() As Boolean
        Public Property TreeLineColor() As Color
        Public ReadOnly Property EditorsControlStyle() As New GridEXControlStyle
        Public ReadOnly Property RowFormatStyle() As New GridEXFormatStyle
        Public ReadOnly Property SelectedFormatStyle() As New GridEXFormatStyle

        Public ReadOnly Property FormatStyles() As GridEXFormatStyleCollection
            Get
                Return m_styles
            End Get
        End Property

        Public Property DesignTimeLayout() As GridEXLayout
            Get
                Return m_layout
            End Get
            Set(ByVal value As GridEXLayout)
                m_layout = value
                If value IsNot Nothing AndAlso value.LayoutString <> "" Then ApplyLayout(value.LayoutString, True)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_initializing = False
            StructureChanged()
        End Sub
#End Region

#Region "Structure and data"
        Public Property RootTable() As GridEXTable
            Get
                Return m_table
            End Get
            Set(ByVal value As GridEXTable)
                If value Is Nothing Then value = New GridEXTable
                If m_table IsNot Nothing AndAlso m_table IsNot value Then m_table.m_grid = Nothing
                m_table = value
                value.m_grid = Me
                StructureChanged()
            End Set
        End Property

        Public Property DataSource() As Object
            Get
                Return m_source
            End Get
            Set(ByVal value As Object)
                m_source = value
                If TypeOf value Is DataTable Then
                    m_view = CType(value, DataTable).DefaultView
                ElseIf TypeOf value Is DataView Then
                    m_view = CType(value, DataView)
                ElseIf TypeOf value Is DataSet AndAlso CType(value, DataSet).Tables.Count > 0 Then
                    m_view = CType(value, DataSet).Tables(0).DefaultView
                Else
                    m_view = Nothing
                End If
                m_rowStyles.Clear()
                m_formatted.Clear()
                m_current = If(RecordCountRaw() > 0, 0, -1)
                If m_view IsNot Nothing AndAlso Not StructureFits() Then RetrieveStructure()
                StructureChanged()
                EnsureView()
            End Set
        End Property

        Private Function StructureFits() As Boolean
            If m_table.Columns.Count = 0 Then Return False
            For Each c As GridEXColumn In m_table.Columns
                If Not m_view.Table.Columns.Contains(c.Member) Then Return False
            Next
            Return True
        End Function

        Protected Overridable Function SkipMember(ByVal name As String) As Boolean
            Return False
        End Function

        Public Sub RetrieveStructure()
            m_table.Columns.Clear()
            If m_view Is Nothing Then Return
            For Each dc As DataColumn In m_view.Table.Columns
                If SkipMember(dc.ColumnName) Then Continue For
                Dim c As New GridEXColumn(dc.ColumnName)
                c.DataMember = dc.ColumnName
                If dc.DataType Is GetType(Boolean) Then
                    c.ColumnType = ColumnType.CheckBox
                    c.EditType = EditType.CheckBox
                End If
                m_table.Columns.Add(c)
            Next
        End Sub

        Public Sub ClearStructure()
            RootTable = New GridEXTable
        End Sub

        Friend Sub StructureChanged()
            m_dirty = True
            If m_building OrElse m_posted OrElse Not IsHandleCreated Then Return
            m_posted = True
            BeginInvoke(New MethodInvoker(AddressOf PostedBuild))
        End Sub

        Private Sub PostedBuild()
            m_posted = False
            EnsureView()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            m_dirty = True
            EnsureView()
        End Sub

        Friend Sub EnsureView()
            If Not m_dirty OrElse m_building OrElse m_initializing Then Return
            m_building = True
            m_dirty = False
            Dim pos As Integer = CurrentIndex()
            Try
                m_dgv.DataSource = Nothing
                m_dgv.Columns.Clear()
                Dim cols As New List(Of DataGridViewColumn)
                For Each c As GridEXColumn In m_table.Columns
                    cols.Add(MakeColumn(c))
                Next
                m_dgv.Columns.AddRange(cols.ToArray())
                Dim order As New List(Of GridEXColumn)(m_table.Columns)
                order.Sort(Function(a As GridEXColumn, b As GridEXColumn) (If(a.m_position < 0, a.Index, a.m_position) * 1000 + a.Index).CompareTo(If(b.m_position < 0, b.Index, b.m_position) * 1000 + b.Index))
                For i As Integer = 0 To order.Count - 1
                    cols(order(i).Index).DisplayIndex = i
                Next
                If m_view IsNot Nothing AndAlso cols.Count > 0 Then m_dgv.DataSource = m_view
            Finally
                m_building = False
            End Try
            If pos >= 0 AndAlso pos < RecordCountRaw() Then SelectRows(New List(Of Integer)(New Integer() {pos}))
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Function MakeColumn(ByVal c As GridEXColumn) As DataGridViewColumn
            Dim dc As DataGridViewColumn
            Dim bound As Boolean = m_view IsNot Nothing AndAlso m_view.Table.Columns.Contains(c.Member)
            If c.ColumnType = ColumnType.CheckBox OrElse c.EditType = EditType.CheckBox OrElse (bound AndAlso m_view.Table.Columns(c.Member).DataType Is GetType(Boolean)) Then
                dc = New DataGridViewCheckBoxColumn
            ElseIf c.ButtonStyle = ButtonStyle.Ellipsis Then
                dc = New DataGridViewButtonColumn
            Else
                dc = New DataGridViewTextBoxColumn
            End If
            dc.Tag = c
            dc.Name = c.Key
            If bound Then dc.DataPropertyName = c.Member
            dc.HeaderText = c.Caption
            dc.Width = c.m_width
            dc.Visible = c.Visible
            dc.ReadOnly = m_allowEdit = InheritableBoolean.False OrElse c.EditType = EditType.NoEdit OrElse (c.ValueList.Count > 0 AndAlso c.ButtonStyle <> ButtonStyle.Ellipsis)
            If c.TextAlignment = TextAlignment.Center Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            If c.TextAlignment = TextAlignment.Far Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If c.HeaderAlignment = TextAlignment.Center Then dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            If Not c.CellStyle.BackColor.IsEmpty Then dc.DefaultCellStyle.BackColor = c.CellStyle.BackColor
            Return dc
        End Function

        Private Function RecordCountRaw() As Integer
            If m_view Is Nothing Then Return 0
            Return m_view.Count
        End Function

        Private Function ViewBound() As Boolean
            Return m_dgv.DataSource IsNot Nothing AndAlso m_dgv.Rows.Count = RecordCountRaw() AndAlso m_dgv.Rows.Count > 0
        End Function

        Private Function CurrentIndex() As Integer
            If ViewBound() AndAlso m_dgv.CurrentCellAddress.Y >= 0 Then Return m_dgv.CurrentCellAddress.Y
            If m_current >= RecordCountRaw() Then Return -1
            Return m_current
        End Function

        Friend Sub InvalidateRow(ByVal index As Integer)
            If index >= 0 AndAlso index < m_dgv.Rows.Count Then m_dgv.InvalidateRow(index)
        End Sub

        Public Overrides Sub Refresh()
            EnsureView()
            m_formatted.Clear()
            m_dgv.Invalidate()
            MyBase.Refresh()
        End Sub

        Public Shadows Sub [Select]()
            m_dgv.Select()
        End Sub
#End Region

#Region "Rows and selection"
        ''' <summary>
        ''' Returns the same count as RecordCount in this stub, because every row is a record; in
        ''' the GridEX library RowCount also counts group header rows when the grid is grouped.
        ''' </summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                Return RecordCountRaw()
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                Return RecordCountRaw()
            End Get
        End Property

        Public Function GetRow() As GridEXRow
            EnsureView()
            Dim i As Integer = CurrentIndex()
            If i < 0 Then Return Nothing
            Return New GridEXRow(Me, i)
        End Function

        Public Function GetRow(ByVal position As Integer) As GridEXRow
            If position < 0 OrElse position >= RecordCountRaw() Then Return Nothing
            Return New GridEXRow(Me, position)
        End Function

        Public Function GetRows() As GridEXRow()
            Dim rows(RecordCountRaw() - 1) As GridEXRow
            For i As Integer = 0 To rows.Length - 1
                rows(i) = New GridEXRow(Me, i)
            Next
            Return rows
        End Function

        Public Function GetValue(ByVal columnIndex As Integer) As Object
            Dim r As GridEXRow = GetRow()
            If r Is Nothing Then Return Nothing
            Return r.Cells(columnIndex).Value
        End Function

        Public ReadOnly Property SelectedItems() As GridEXSelectedItemCollection
            Get
                EnsureView()
                Dim list As New List(Of Integer)
                If ViewBound() Then
                    For Each r As DataGridViewRow In m_dgv.SelectedRows
                        list.Add(r.Index)
                    Next
                    If list.Count = 0 AndAlso m_dgv.CurrentCellAddress.Y >= 0 Then list.Add(m_dgv.CurrentCellAddress.Y)
                    list.Sort()
                ElseIf CurrentIndex() >= 0 Then
                    list.Add(CurrentIndex())
                End If
                Return New GridEXSelectedItemCollection(Me, list)
            End Get
        End Property

        Private Sub SelectRows(ByVal rows As List(Of Integer))
            If rows.Count = 0 Then Return
            m_current = rows(0)
            If Not ViewBound() Then Return
            Dim col As Integer = -1
            For Each c As DataGridViewColumn In m_dgv.Columns
                If c.Visible AndAlso (col < 0 OrElse c.DisplayIndex < m_dgv.Columns(col).DisplayIndex) Then col = c.Index
            Next
            m_building = True
            Try
                If col >= 0 Then m_dgv.CurrentCell = m_dgv(col, rows(0))
                m_dgv.ClearSelection()
                For Each i As Integer In rows
                    m_dgv.Rows(i).Selected = True
                Next
                If Not m_dgv.Rows(rows(0)).Displayed AndAlso m_dgv.Rows.Count > 0 Then
                    m_dgv.FirstDisplayedScrollingRowIndex = rows(0)
                End If
            Catch ex As InvalidOperationException
            Finally
                m_building = False
            End Try
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub MoveTo(ByVal position As Integer)
            EnsureView()
            If position >= 0 AndAlso position < RecordCountRaw() Then SelectRows(New List(Of Integer)(New Integer() {position}))
        End Sub

        Public Sub MoveToRowIndex(ByVal rowIndex As Integer)
            MoveTo(rowIndex)
        End Sub

        Public Sub MoveLast()
            MoveTo(RecordCountRaw() - 1)
        End Sub

        ''' <summary>
        ''' Empty body in this stub, and the grid sets AllowUserToAddRows to False, so no new-record
        ''' row exists to move to; the GridEX library moves the current row to its new-record row.
        ''' </summary>
        Public Sub MoveToNewRecord()
        End Sub

        Public Function FindAll(ByVal condition As GridEXFilterCondition) As Integer
            EnsureView()
            Dim hits As New List(Of Integer)
            If condition Is Nothing OrElse condition.Column Is Nothing Then Return 0
            For i As Integer = 0 To RecordCountRaw() - 1
                If condition.Matches(New GridEXRow(Me, i)) Then hits.Add(i)
            Next
            SelectRows(hits)
            Return hits.Count
        End Function
#End Region

#Region "DataGridView events"
        Private Sub m_dgv_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.SelectionChanged
            If m_building Then Return
            If m_dgv.CurrentCellAddress.Y >= 0 Then m_current = m_dgv.CurrentCellAddress.Y
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub m_dgv_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles m_dgv.CellFormatting
            If m_building OrElse e.RowIndex < 0 OrElse e.RowIndex >= RecordCountRaw() Then Return
            Dim dr As DataRow = m_view(e.RowIndex).Row
            If Not m_formatted.Contains(dr) Then
                m_formatted.Add(dr)
                Try
                    RaiseEvent FormattingRow(Me, New RowLoadEventArgs(New GridEXRow(Me, e.RowIndex)))
                Catch ex As Exception
                    Debug.WriteLine(ex.Message)
                End Try
            End If
            Dim st As GridEXFormatStyle = Nothing
            If Not m_rowStyles.TryGetValue(dr, st) Then st = RowFormatStyle
            If Not st.BackColor.IsEmpty AndAlso (st IsNot RowFormatStyle OrElse e.CellStyle.BackColor = m_dgv.DefaultCellStyle.BackColor) Then e.CellStyle.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then e.CellStyle.ForeColor = st.ForeColor
            If Not SelectedFormatStyle.BackColor.IsEmpty Then e.CellStyle.SelectionBackColor = SelectedFormatStyle.BackColor
            Dim c As GridEXColumn = TryCast(m_dgv.Columns(e.ColumnIndex).Tag, GridEXColumn)
            If c IsNot Nothing AndAlso c.ValueList.Count > 0 Then
                Dim t As String = c.ValueList.TextOf(e.Value)
                If t IsNot Nothing Then
                    e.Value = t
                    e.FormattingApplied = True
                End If
            End If
        End Sub

        Private Sub m_dgv_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.CurrentCellDirtyStateChanged
            If m_dgv.IsCurrentCellDirty AndAlso TypeOf m_dgv.CurrentCell Is DataGridViewCheckBoxCell Then m_dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub m_dgv_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgv.CellValueChanged
            If m_building OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim c As GridEXColumn = TryCast(m_dgv.Columns(e.ColumnIndex).Tag, GridEXColumn)
            If c IsNot Nothing Then RaiseEvent CellValueChanged(Me, New ColumnActionEventArgs(c))
        End Sub

        Private Sub m_dgv_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgv.CellContentClick
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            If TypeOf m_dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then m_dgv.EndEdit()
            If Not TypeOf m_dgv.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then Return
            RaiseEvent ColumnButtonClick(Me, New ColumnActionEventArgs(CType(m_dgv.Columns(e.ColumnIndex).Tag, GridEXColumn)))
        End Sub

        Private Sub m_dgv_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles m_dgv.ColumnWidthChanged
            Dim c As GridEXColumn = TryCast(e.Column.Tag, GridEXColumn)
            If c IsNot Nothing AndAlso Not m_building Then c.m_width = e.Column.Width
        End Sub

        Private Sub m_dgv_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles m_dgv.DataError
            e.ThrowException = False
        End Sub

        Private Sub m_dgv_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.DoubleClick
            OnDoubleClick(e)
        End Sub

        Private Sub m_dgv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.Click
            OnClick(e)
        End Sub

        Private Sub m_dgv_MouseReleased(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_dgv.MouseReleased
            OnMouseUp(e)
        End Sub

        Private Sub m_dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_dgv.KeyDown
            OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            m_dgv.ContextMenu = ContextMenu
        End Sub

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            m_dgv.BackgroundColor = BackColor
        End Sub
#End Region

#Region "Layout"
        Public ReadOnly Property LayoutData() As String
            Get
                Dim sb As New System.Text.StringBuilder
                Using w As Xml.XmlWriter = Xml.XmlWriter.Create(sb, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True})
                    w.WriteStartElement("GridEXLayoutData")
                    w.WriteStartElement("RootTable")
                    w.WriteStartElement("Columns")
                    w.WriteAttributeString("Collection", "true")
                    For Each c As GridEXColumn In m_table.Columns
                        w.WriteStartElement("Column" & c.Index)
                        w.WriteAttributeString("ID", c.Key)
                        w.WriteElementString("Caption", c.Caption)
                        w.WriteElementString("DataMember", c.DataMember)
                        w.WriteElementString("Key", c.Key)
                        w.WriteElementString("Position", c.Position.ToString())
                        w.WriteElementString("Visible", c.Visible.ToString())
                        w.WriteElementString("Width", c.Width.ToString())
                        If Not c.CellStyle.BackColor.IsEmpty Then
                            w.WriteStartElement("CellStyle")
                            w.WriteElementString("BackColor", ColorText(c.CellStyle.BackColor))
                            w.WriteEndElement()
                        End If
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                    w.WriteStartElement("FormatStyles")
                    w.WriteAttributeString("Collection", "true")
                    For i As Integer = 0 To m_styles.Count - 1
                        w.WriteStartElement("Style" & i)
                        w.WriteAttributeString("ID", m_styles(i).Key)
                        If Not m_styles(i).BackColor.IsEmpty Then w.WriteElementString("BackColor", ColorText(m_styles(i).BackColor))
                        If Not m_styles(i).ForeColor.IsEmpty Then w.WriteElementString("ForeColor", ColorText(m_styles(i).ForeColor))
                        w.WriteElementString("Key", m_styles(i).Key)
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                End Using
                Return sb.ToString()
            End Get
        End Property

        Public Sub SaveLayoutFile(ByVal stream As IO.Stream)
            Dim b() As Byte = System.Text.Encoding.UTF8.GetBytes(LayoutData)
            stream.Write(b, 0, b.Length)
            stream.Flush()
        End Sub

        Public Sub LoadLayoutFile(ByVal stream As IO.Stream)
            ApplyLayout(New IO.StreamReader(stream, System.Text.Encoding.UTF8).ReadToEnd(), False)
        End Sub

        Private Shared Function ColorText(ByVal c As Color) As String
            Return New ColorConverter().ConvertToInvariantString(c)
        End Function

        Private Shared Function ChildText(ByVal n As Xml.XmlNode, ByVal name As String) As String
            Dim e As Xml.XmlNode = n.SelectSingleNode(name)
            If e Is Nothing Then Return Nothing
            Return e.InnerText
        End Function

        Private Shared Function ParseColor(ByVal s As String) As Color
            Return CType(New ColorConverter().ConvertFromInvariantString(s), Color)
        End Function

        Friend Sub ApplyLayout(ByVal xml As String, ByVal create As Boolean)
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xml)
            Dim root As Xml.XmlElement = doc.DocumentElement
            Dim s As String = Nothing
            m_building = True
            Try
                Dim cols As Xml.XmlNode = root.SelectSingleNode("RootTable/Columns")
                If cols IsNot Nothing Then
                    For Each n As Xml.XmlNode In cols.ChildNodes
                        Dim key As String = ChildText(n, "Key")
                        If key Is Nothing AndAlso n.Attributes("ID") IsNot Nothing Then key = n.Attributes("ID").Value
                        Dim c As GridEXColumn = m_table.Columns(key)
                        If c Is Nothing Then
                            If Not create Then Continue For
                            c = m_table.Columns.Add(key)
                        End If
                        s = ChildText(n, "DataMember")
                        If s IsNot Nothing Then c.DataMember = s
                        s = ChildText(n, "Caption")
                        If s IsNot Nothing Then c.Caption = s
                        s = ChildText(n, "Width")
                        If s IsNot Nothing Then c.Width = CInt(s)
                        s = ChildText(n, "Visible")
                        If s IsNot Nothing Then c.Visible = CBool(s)
                        s = ChildText(n, "Position")
                        If s IsNot Nothing Then c.m_position = CInt(s)
                        s = ChildText(n, "CellStyle/BackColor")
                        If s IsNot Nothing Then c.CellStyle.BackColor = ParseColor(s)
                    Next
                End If
                Dim styles As Xml.XmlNode = root.SelectSingleNode("FormatStyles")
                If styles IsNot Nothing Then
                    For Each n As Xml.XmlNode In styles.ChildNodes
                        Dim key As String = ChildText(n, "Key")
                        If key Is Nothing Then Continue For
                        Dim st As GridEXFormatStyle = m_styles(key)
                        If st Is Nothing Then
                            st = New GridEXFormatStyle With {.Key = key}
                            m_styles.Add(st)
                        End If
                        s = ChildText(n, "BackColor")
                        If s IsNot Nothing Then st.BackColor = ParseColor(s)
                        s = ChildText(n, "ForeColor")
                        If s IsNot Nothing Then st.ForeColor = ParseColor(s)
                    Next
                End If
                For Each n As Xml.XmlNode In root.ChildNodes
                    If Not n.HasChildNodes OrElse TypeOf n.FirstChild Is Xml.XmlText Then m_layoutValues(n.Name) = n.InnerText
                Next
            Finally
                m_building = False
            End Try
            If m_layoutValues.TryGetValue("AllowEdit", s) Then AllowEdit = If(CBool(s), InheritableBoolean.True, InheritableBoolean.False)
            If m_layoutValues.TryGetValue("ColumnHeaders", s) Then ColumnHeaders = If(CBool(s), InheritableBoolean.True, InheritableBoolean.False)
            If m_layoutValues.TryGetValue("ColumnAutoResize", s) Then ColumnAutoResize = CBool(s)
            StructureChanged()
            If Not create Then EnsureView()
        End Sub
#End Region

    End Class

End Namespace
