' Stand-in for the Janus MultiColumnCombo: a drop-down showing a DataTable in a GridEX, with DisplayMember, ValueMember and Value.
Imports System.ComponentModel

Namespace Global.Janus.Windows.GridEX.EditControls

    Public Class GridEXDropDown
        Inherits GridEX
        Friend m_combo As MultiColumnCombo

        Public ReadOnly Property Columns() As GridEXColumnCollection
            Get
                Return RootTable.Columns
            End Get
        End Property

        Protected Overrides Function SkipMember(ByVal name As String) As Boolean
            If m_combo Is Nothing Then Return False
            Return String.Equals(name, m_combo.ValueMember, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(name, m_combo.DisplayMember, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Public Class MultiColumnCombo
        Inherits Control

        Public Event ValueChanged As EventHandler

        Private WithEvents m_list As New GridEXDropDown
        Private m_value As Object
        Private m_display As String = ""
        Private m_valueMember As String = ""
        Private m_layout As GridEXLayout
        Private m_closedAt As DateTime = DateTime.MinValue

        Public Sub New()
            m_list.m_combo = Me
            m_list.AllowEdit = InheritableBoolean.False
            m_list.ColumnAutoResize = True
            m_list.Visible = False
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Size = New Size(120, 20)
        End Sub

        Public Property ComboStyle() As ComboStyle = ComboStyle.Combo
        ''' <summary>
        ''' ImageVerticalAlignment and ControlStyle are never read by this stub's OnPaint, so
        ''' setting them leaves the drawing unchanged, whereas the Janus combo applies them to its
        ''' appearance.
        ''' </summary>
        Public Property ImageVerticalAlignment() As ImageVerticalAlignment
        Public ReadOnly Property ControlStyle() As New GridEXControlStyle
        Public Property DisplayMember() As String = ""

        Public Property ValueMember() As String
            Get
                Return m_valueMember
            End Get
            Set(ByVal value As String)
                m_valueMember = value
                Resolve(False)
            End Set
        End Property

        Public ReadOnly Property DropDownList() As GridEXDropDown
            Get
                Return m_list
            End Get
        End Property

        Public Property DesignTimeLayout() As GridEXLayout
            Get
                Return m_layout
            End Get
            Set(ByVal value As GridEXLayout)
                m_layout = value
                m_list.DesignTimeLayout = value
                Dim s As String = Nothing
                If DisplayMember = "" AndAlso m_list.m_layoutValues.TryGetValue("DisplayMember", s) Then DisplayMember = s
                If ValueMember = "" AndAlso m_list.m_layoutValues.TryGetValue("ValueMember", s) Then ValueMember = s
            End Set
        End Property

        Public Property DataSource() As Object
            Get
                Return m_list.DataSource
            End Get
            Set(ByVal value As Object)
                m_list.DataSource = value
                Resolve(False)
            End Set
        End Property

        Public Sub RetrieveStructure()
            m_list.RetrieveStructure()
        End Sub

        Private Function FindRow(ByVal value As Object) As Integer
            Dim v As DataView = m_list.View
            If v Is Nothing OrElse value Is Nothing OrElse value Is DBNull.Value Then Return -1
            Dim member As String = If(m_valueMember <> "", m_valueMember, DisplayMember)
            If Not v.Table.Columns.Contains(member) Then Return -1
            For i As Integer = 0 To v.Count - 1
                If GridEX.SameValue(v(i)(member), value) Then Return i
            Next
            Return -1
        End Function

        Private Function DisplayOf(ByVal index As Integer) As String
            Dim v As DataView = m_list.View
            If index < 0 Then Return ""
            Dim o As Object
            If v.Table.Columns.Contains(DisplayMember) Then o = v(index)(DisplayMember) Else o = m_value
            If o Is Nothing OrElse o Is DBNull.Value Then Return ""
            Return o.ToString()
        End Function

        Private Sub Resolve(ByVal raise As Boolean)
            Dim i As Integer = FindRow(m_value)
            If i >= 0 AndAlso m_valueMember <> "" Then m_value = m_list.View(i)(m_valueMember)
            m_display = DisplayOf(i)
            MyBase.Text = m_display
            Invalidate()
            If raise Then OnValueChanged(EventArgs.Empty)
        End Sub

        Public Property Value() As Object
            Get
                Return m_value
            End Get
            Set(ByVal value As Object)
                If value Is DBNull.Value Then value = Nothing
                Dim changed As Boolean = Not GridEX.SameValue(m_value, value)
                m_value = value
                Resolve(changed)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Overrides Property Text() As String
            Get
                Return m_display
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value = "" Then
                    Me.Value = Nothing
                    Return
                End If
                Dim v As DataView = m_list.View
                If v IsNot Nothing AndAlso v.Table.Columns.Contains(DisplayMember) Then
                    For i As Integer = 0 To v.Count - 1
                        If String.Equals(v(i)(DisplayMember).ToString(), value, StringComparison.OrdinalIgnoreCase) Then
                            Me.Value = If(m_valueMember <> "", v(i)(m_valueMember), v(i)(DisplayMember))
                            Return
                        End If
                    Next
                End If
                m_display = value
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property ButtonRect() As Rectangle
            Get
                Return New Rectangle(Width - 18, 1, 17, Height - 2)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(If(Enabled, BackColor, SystemColors.Control))
            ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            Dim tr As New Rectangle(3, 1, Width - 22, Height - 2)
            If Focused AndAlso ComboStyle = ComboStyle.DropDownList Then
                g.FillRectangle(SystemBrushes.Highlight, tr)
                TextRenderer.DrawText(g, m_display, Font, tr, SystemColors.HighlightText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Else
                TextRenderer.DrawText(g, m_display, Font, tr, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            ControlPaint.DrawComboButton(g, ButtonRect, If(Enabled, ButtonState.Normal, ButtonState.Inactive))
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            If e.Button = MouseButtons.Left AndAlso ButtonRect.Contains(e.Location) Then DroppedDown = Not DroppedDown
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If ComboStyle = ComboStyle.DropDownList AndAlso Not DroppedDown Then DroppedDown = True
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            If (keyData And Keys.KeyCode) = Keys.Up OrElse (keyData And Keys.KeyCode) = Keys.Down Then Return True
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim v As DataView = m_list.View
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                DroppedDown = Not DroppedDown
            ElseIf v IsNot Nothing AndAlso v.Count > 0 AndAlso (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) Then
                Dim i As Integer = FindRow(m_value) + If(e.KeyCode = Keys.Down, 1, -1)
                i = Math.Max(0, Math.Min(v.Count - 1, i))
                Value = If(m_valueMember <> "", v(i)(m_valueMember), v(i)(DisplayMember))
            ElseIf (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) AndAlso ComboStyle = ComboStyle.Combo Then
                Value = Nothing
            End If
        End Sub

        Public Property DroppedDown() As Boolean
            Get
                Return m_list.Visible AndAlso m_list.Parent IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value = DroppedDown Then Return
                If Not value Then
                    m_list.Visible = False
                    Return
                End If
                If Not Enabled OrElse (DateTime.Now - m_closedAt).TotalMilliseconds < 250 Then Return
                Dim rows As Integer = Math.Max(1, Math.Min(12, m_list.RecordCount))
                m_list.Size = New Size(Math.Max(Width, 160), rows * (Font.Height + 7) + If(m_list.ColumnHeaders = InheritableBoolean.False, 6, Font.Height + 14))
                JanusDropDown.Show(Me, m_list)
                Dim i As Integer = FindRow(m_value)
                If i >= 0 Then m_list.MoveTo(i)
                m_list.Grid.Focus()
            End Set
        End Property

        Private Sub m_list_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_list.Leave
            m_list.Visible = False
            m_closedAt = DateTime.Now
            Invalidate()
        End Sub

        Private Sub Pick()
            Dim r As GridEXRow = m_list.GetRow()
            If r IsNot Nothing Then
                Dim drv As DataRowView = m_list.View(r.Position)
                Value = If(m_valueMember <> "", drv(m_valueMember), drv(DisplayMember))
            End If
            Focus()
            m_list.Visible = False
        End Sub

        Private Sub m_list_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_list.Click
            Dim hit As DataGridView.HitTestInfo = m_list.Grid.HitTest(m_list.Grid.PointToClient(MousePosition).X, m_list.Grid.PointToClient(MousePosition).Y)
            If hit.RowIndex >= 0 Then Pick()
        End Sub

        Private Sub m_list_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_list.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Pick()
            ElseIf e.KeyCode = Keys.Escape Then
                Focus()
            End If
        End Sub
    End Class

End Namespace
