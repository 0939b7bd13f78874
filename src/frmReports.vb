Public Class ButtonBarTextBox
    Inherits TextBox

    ''' <summary>
    ''' Text the box was created with; Escape puts it back before the edit is committed.
    ''' </summary>
    Private m_SaveText As String

    Public Sub New(Optional ByVal initialText As String = "")
        TextAlign = HorizontalAlignment.Center
        Multiline = True
        m_SaveText = initialText
        Text = initialText
    End Sub

    ''' <summary>
    ''' Escape restores the saved text and Tab leaves it as typed; both raise LostFocus so the
    ''' owning bar commits the edit, and the key then goes on to normal dialog processing.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                Text = m_SaveText
                OnLostFocus(New EventArgs())
            Case Keys.Tab
                OnLostFocus(New EventArgs())
        End Select

        Return MyBase.ProcessDialogKey(keyData)
    End Function
End Class

Public Class ButtonBarBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.ContextMenu = menContext
    End Sub

#Region "Edit in place of text"

    ''' <summary>
    ''' Only one editor exists at a time: each rename disposes the previous box and builds a new
    ''' one.
    ''' </summary>
    Private WithEvents m_TextBox As ButtonBarTextBox

    ''' <summary>
    ''' Item under the last mouse-down, or Nothing; it decides which context-menu entries are
    ''' enabled and which item a rename writes to.
    ''' </summary>
    Private m_MouseButton As Janus.Windows.ButtonBar.ButtonBarItem

    Private m_MaxTextLength As Integer = 100
    <System.ComponentModel.DefaultValue(GetType(Integer), "100")>
    Public Property MaxTextLength() As Integer
        Get
            Return m_MaxTextLength
        End Get
        Set(ByVal value As Integer)
            m_MaxTextLength = value
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        ' The pending edit must be committed before the next line overwrites m_MouseButton,
        ' otherwise the typed text would land on the newly clicked item.
        ProcessTextBoxEditing()
        m_MouseButton = GetItemFromPoint(e.X, e.Y)
    End Sub

    Private Sub ProcessTextBoxEditing()
        If m_TextBox Is Nothing Then Return
        If Not m_TextBox.Visible Then Return

        ' An empty box leaves the item's text unchanged.
        If m_TextBox.Text > "" AndAlso m_MouseButton IsNot Nothing Then
            m_MouseButton.Text = m_TextBox.Text
            Invalidate()
        End If

        ' Hiding the box makes later calls return early, so Enter followed by LostFocus commits
        ' only once.
        m_TextBox.Visible = False
    End Sub

    Private Sub ContextMenuPopupHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles menContext.Popup
        menOpen.Enabled = (m_MouseButton IsNot Nothing)
        menRemove.Enabled = (m_MouseButton IsNot Nothing)
        menRename.Enabled = (m_MouseButton IsNot Nothing)
    End Sub

    Private Sub ContextMenuRemoveHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles menRemove.Click
        If m_MouseButton IsNot Nothing Then
            ' The item is taken from the currently selected group's items.
            SelectedGroup.Items.Remove(m_MouseButton)
        End If
    End Sub

    Private Sub ContextMenuOpenHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles menOpen.Click
        If m_MouseButton IsNot Nothing Then
            OnItemClick(New Janus.Windows.ButtonBar.ItemEventArgs(m_MouseButton))
        End If
    End Sub

    Private Sub ContextMenuRenameHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles menRename.Click
        If m_MouseButton IsNot Nothing Then
            ' Get the size of the text
            Dim g As System.Drawing.Graphics = CreateGraphics()
            ' Text is measured wrapped to the bar's inner width, with height capped at 100.
            Dim sz_bound As New System.Drawing.SizeF(Width - 2, 100)
            Dim sz_string As System.Drawing.SizeF = g.MeasureString(m_MouseButton.Text, Font, sz_bound)
            g.Dispose()

            ' Make a TextBox to edit the text
            If m_TextBox IsNot Nothing Then
                m_TextBox.Dispose()
            End If
            m_TextBox = New ButtonBarTextBox(m_MouseButton.Text)

            m_TextBox.MaxLength = MaxTextLength
            Controls.Add(m_TextBox)
            ' Rounds the measured width and adds padding: 57.3 becomes 58, plus 4 gives 62, then
            ' it is clamped to the bar's inner width.
            m_TextBox.Width = CInt(sz_string.Width + 0.5) + 4
            If m_TextBox.Width > (Width - 2) Then
                m_TextBox.Width = Width - 2
            End If
            ' Centres the box: a bar 150 wide with a 62-wide box gives Left = 44.
            m_TextBox.Left = CInt((Width - m_TextBox.Width) / 2)
            ' Placed 35 pixels below the top of the item being renamed.
            m_TextBox.Top = m_MouseButton.Bounds.Top + 35
            m_TextBox.Height = CInt(sz_string.Height + 0.5) + 6

            ' Select the text.
            m_TextBox.SelectAll()

            ' Give the TextBox the focus.
            m_TextBox.Focus()
        End If
    End Sub

    Private Sub TextKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_TextBox.KeyDown
        ' Enter commits at once; Escape and Tab are handled by the text box itself.
        If e.KeyCode = Keys.Enter Then
            ProcessTextBoxEditing()
        End If
    End Sub

    Private Sub TextLostFocusHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TextBox.LostFocus
        ProcessTextBoxEditing()
    End Sub

#End Region

End Class

''' <summary>
''' Plain data holder with public fields and no behaviour.
''' </summary>
Public Class BEN_info
    Public ID As Integer
    Public kurzname As String
    Public name As String
    Public kennwort As String
    Public Art As Integer
    Public BS As Boolean
    Public BF As Boolean
    Public FB As Boolean
    Public TB As Boolean
    Public BV As Boolean
    Public BA As Integer
    Public stan_ben As Boolean
End Class
