' Stand-in for the Janus CalendarCombo: a date box with a drop-down calendar, a today button and a null ("none") state.
Namespace Global.Janus.Windows.CalendarCombo

    Public Enum DateFormat
        [Short]
        [Long]
        Custom
    End Enum

    Public Class CalendarCombo
        Inherits Control

        Public Event ValueChanged As EventHandler
        Public Event NoneButtonClick As EventHandler

        Private WithEvents m_box As New TextBox
        Private WithEvents m_calendar As New MonthCalendar
        Private WithEvents m_today As New Button
        Private WithEvents m_none As New Button
        Private WithEvents m_popup As Panel
        Private m_value As Date = Date.Today
        Private m_null As Boolean
        Private m_min As Date = DateTimePicker.MinimumDateTime
        Private m_max As Date = DateTimePicker.MaximumDateTime
        Private m_format As DateFormat = DateFormat.Short
        Private m_custom As String = ""
        Private m_closedAt As DateTime = DateTime.MinValue

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
            m_box.BorderStyle = BorderStyle.None
            Controls.Add(m_box)
            m_calendar.MaxSelectionCount = 1
            m_calendar.Font = New Font(m_calendar.Font.FontFamily, 8)
            m_today.Text = "Today"
            m_none.Text = "None"
            Size = New Size(120, 20)
            ShowText()
        End Sub

        Public Property Nullable() As Boolean
        Public Property ShowNullButton() As Boolean
        Public Property ShowTodayButton() As Boolean = True

        Public Property NullButtonText() As String
            Get
                Return m_none.Text
            End Get
            Set(ByVal value As String)
                m_none.Text = value
            End Set
        End Property

        Public Property TodayButtonText() As String
            Get
                Return m_today.Text
            End Get
            Set(ByVal value As String)
                m_today.Text = value
            End Set
        End Property

        Public ReadOnly Property DropDownCalendar() As MonthCalendar
            Get
                Return m_calendar
            End Get
        End Property

        Public Property DateFormat() As DateFormat
            Get
                Return m_format
            End Get
            Set(ByVal value As DateFormat)
                m_format = value
                ShowText()
            End Set
        End Property

        Public Property CustomFormat() As String
            Get
                Return m_custom
            End Get
            Set(ByVal value As String)
                m_custom = value
                ShowText()
            End Set
        End Property

        Public Property MinDate() As Date
            Get
                Return m_min
            End Get
            Set(ByVal value As Date)
                m_min = value
                If m_value < m_min Then Me.Value = m_min
            End Set
        End Property

        Public Property MaxDate() As Date
            Get
                Return m_max
            End Get
            Set(ByVal value As Date)
                m_max = value
                If m_value > m_max Then Me.Value = m_max
            End Set
        End Property

        Public Property Value() As Date
            Get
                Return m_value
            End Get
            Set(ByVal value As Date)
                If value < m_min Then value = m_min
                If value > m_max Then value = m_max
                Dim changed As Boolean = m_null OrElse value <> m_value
                m_value = value
                m_null = False
                ShowText()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property IsNullDate() As Boolean
            Get
                Return m_null
            End Get
            Set(ByVal value As Boolean)
                If value = m_null Then Return
                m_null = value
                ShowText()
            End Set
        End Property

        Public Property BindableValue() As Object
            Get
                If m_null Then Return DBNull.Value
                Return m_value
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse value Is DBNull.Value Then IsNullDate = True Else Me.Value = CDate(value)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overridable Sub OnNoneButtonClick(ByVal e As EventArgs)
            RaiseEvent NoneButtonClick(Me, e)
        End Sub

        Private Function FormatString() As String
            Select Case m_format
                Case DateFormat.Long
                    Return "D"
                Case DateFormat.Custom
                    If m_custom <> "" Then Return m_custom
            End Select
            Return "d"
        End Function

        Private Sub ShowText()
            Dim t As String = If(m_null, "", m_value.ToString(FormatString()))
            m_box.Text = t
            MyBase.Text = t
        End Sub

        Public Overrides Property Text() As String
            Get
                Return If(m_null, "", m_value.ToString(FormatString()))
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then
                    If Nullable Then IsNullDate = True Else ShowText()
                ElseIf IsDate(value) Then
                    Me.Value = CDate(value)
                Else
                    ShowText()
                End If
            End Set
        End Property

        Private Sub Commit()
            If m_box.Text <> Text Then Text = m_box.Text
            ShowText()
        End Sub

        Private Sub m_box_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles m_box.Validating
            Commit()
        End Sub

        Private Sub m_box_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_box.KeyDown
            If e.KeyCode = Keys.Enter Then
                Commit()
            ElseIf e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                ShowCalendar()
            End If
        End Sub

        Private ReadOnly Property ButtonRect() As Rectangle
            Get
                Return New Rectangle(Width - 18, 1, 17, Height - 2)
            End Get
        End Property

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            m_box.SetBounds(3, Math.Max(2, (Height - m_box.Height) \ 2), Math.Max(10, Width - 24), m_box.Height)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(If(Enabled, BackColor, SystemColors.Control))
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Sunken)
            ControlPaint.DrawComboButton(e.Graphics, ButtonRect, If(Enabled, ButtonState.Normal, ButtonState.Inactive))
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            m_box.Enabled = Enabled
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            m_box.Focus()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left AndAlso ButtonRect.Contains(e.Location) Then ShowCalendar()
        End Sub

        Private Sub ShowCalendar()
            If Not Enabled OrElse (DateTime.Now - m_closedAt).TotalMilliseconds < 250 Then Return
            If m_popup Is Nothing Then
                m_popup = New Panel With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False}
                Dim cs As Size = m_calendar.Size
                m_today.SetBounds(2, cs.Height + 2, (cs.Width - 6) \ 2, 24)
                m_none.SetBounds(4 + (cs.Width - 6) \ 2, cs.Height + 2, (cs.Width - 6) \ 2, 24)
                m_popup.ClientSize = New Size(cs.Width, cs.Height + 28)
                m_popup.Controls.AddRange(New Control() {m_calendar, m_today, m_none})
            End If
            m_none.Visible = ShowNullButton
            m_today.Visible = ShowTodayButton
            m_calendar.MinDate = m_min
            m_calendar.MaxDate = m_max
            m_calendar.SetDate(If(m_null, Date.Today, m_value))
            Global.Janus.Windows.GridEX.JanusDropDown.Show(Me, m_popup)
            m_calendar.Focus()
        End Sub

        Private Sub ClosePopup()
            If m_popup Is Nothing OrElse Not m_popup.Visible Then Return
            m_popup.Visible = False
            m_closedAt = DateTime.Now
            m_box.Focus()
        End Sub

        Private Sub m_popup_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_popup.Leave
            ClosePopup()
        End Sub

        Private Sub m_calendar_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles m_calendar.DateSelected
            Value = e.Start
            ClosePopup()
        End Sub

        Private Sub m_today_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_today.Click
            Value = Date.Today
            ClosePopup()
        End Sub

        Private Sub m_none_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_none.Click
            ClosePopup()
            IsNullDate = True
            OnNoneButtonClick(EventArgs.Empty)
        End Sub
    End Class

End Namespace
