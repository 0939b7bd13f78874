''' <summary>
''' Simple data classes plus a customised TextBox. UPD_info and TXB_info are public-field
''' containers, and node_ex adds a text and an icon index to a TreeNode. TextBoxEx forces a Fixed3D
''' border and repaints its frame itself. The mouse and focus overrides set m_DrawState and
''' invalidate the control. WndProc, after the normal WM_PAINT handling, draws a highlight frame, a
''' plain frame or a greyed disabled view through the window device context, and releases that
''' context afterwards.
''' </summary>
Public Class UPD_info
    Public content_update, content_db, version_update, version_db As String
    Public log As New ArrayList
End Class

Public Class TXB_info
    Public ID As Integer
    Public name As String
    Public Author_ID As Integer
    Public description As String
    Public user_version As Integer
    Public owner_version As Integer
    Public Status_ID As Integer
    Public neue As Boolean
    Public created As Boolean
    Public datum As String
End Class
Public Class node_ex
    Inherits System.Windows.Forms.TreeNode
    Public Sub New()
        MyBase.New()
    End Sub
    Public node_text As String
    Public node_icon As Integer
End Class
Public Class TextBoxEx
    Inherits System.Windows.Forms.TextBox

    Private Declare Function GetDC Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Private Declare Function GetWindowDC Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef rc As STRUCT_RECT) As Boolean
    Private Declare Function ReleaseDC Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    Private Overloads Declare Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    Private Enum DrawState
        Normal = 0
        Disable = 1
        Hot = 2
        Pressed = 3
    End Enum
    
    Private Structure STRUCT_RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure
    
    Const WM_PAINT As Integer = &HF
    
    Private m_DrawState As DrawState = DrawState.Normal

    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.Fixed3D
    End Sub

    ''' <summary>
    ''' Reading returns the base value. Setting any value other than Fixed3D throws.
    ''' </summary>
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            If Not value = BorderStyle.Fixed3D Then
                Throw New Exception("Borderstyle muss Fixed3D sein.")
            End If
        End Set
    End Property

    Private Sub DrawTextBoxState(ByVal drawState As DrawState)
        Dim rc As STRUCT_RECT
        ' GetWindowRect gives screen coordinates, so only the width and height are kept. The
        ' rectangle starts at 0,0 because the window DC is relative to the window.
        Call GetWindowRect(Me.Handle, rc)
        Dim rect As New Rectangle(0, 0, rc.right - rc.left, rc.bottom - rc.top)
        Dim hDC As IntPtr = GetWindowDC(Me.Handle)
        Dim g As Graphics = Graphics.FromHdc(hDC)
        Dim whitePen As New Pen(SystemBrushes.Window)
        'Den weißen Rahmen zeichnen.
        g.DrawRectangle(whitePen, rect.Left + 1, rect.Top + 1, rect.Width - 3, rect.Height - 3)

        Select Case drawState
            Case DrawState.Disable
                'Hintergrund zeichnen.
                g.FillRectangle(SystemBrushes.Window, rect)
                'Den Text zentriert zeichnen.
                Dim sz As SizeF = g.MeasureString(Me.Text, Me.Font)
                ' The text is centred vertically. For example, a height of 20 and a text height of
                ' 14 give a top of 3.
                Dim ptf As New PointF(rect.Left + 1, CInt(rect.Top + (rect.Height - sz.Height) / 2))
                ' A masked box draws one PasswordChar per character, so the disabled view does not
                ' reveal the text.
                If Not Me.PasswordChar = ControlChars.NullChar Then
                    Dim pwText As New String(Me.PasswordChar, Me.Text.Length)
                    g.DrawString(pwText, Me.Font, SystemBrushes.ControlDark, ptf)
                Else
                    g.DrawString(Me.Text, Me.Font, SystemBrushes.ControlDark, ptf)
                End If

            Case DrawState.Hot
                g.DrawRectangle(SystemPens.Highlight, rect.Left, rect.Top, rect.Width - 1, rect.Height - 1)

            Case DrawState.Normal
                g.DrawRectangle(whitePen, rect.Left, rect.Top, rect.Width - 1, rect.Height - 1)
        End Select
        whitePen.Dispose()
        g.Dispose()
        'DC wieder freigeben.
        Call ReleaseDC(Me.Handle, hDC)
    End Sub

    ''' <summary>
    ''' Reparents this control's window under the given handle through user32.
    ''' </summary>
    Public Overloads Sub SetParent(ByVal handle As IntPtr)
        SetParent(Me.Handle, handle)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
         m_DrawState = DrawState.Hot
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        ' The highlight stays while the control still has focus.
        If Me.ContainsFocus = False Then
             m_DrawState = DrawState.Normal
            Me.Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)

         m_DrawState = DrawState.Hot
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)

         m_DrawState = DrawState.Normal
        Me.Invalidate()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        If m.Msg = WM_PAINT Then
             ' Drawn after the base paint so the custom frame lies on top. A disabled control uses
             ' the Disable state whatever m_DrawState holds.
             DrawTextBoxState(IIf(Me.Enabled, m_DrawState, DrawState.Disable))
        End If

    End Sub
End Class
