Option Strict Off
Option Explicit On 
''' <summary>
''' Login form that looks up an active user by short name and password, stores the found ID in
''' WSS.BEN.ID and closes.
''' </summary>
Public Class Login
    Dim ht As New Hashtable

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie die Initialisierungen nach dem InitializeComponent()-Aufruf hinzu

    End Sub

    Public caller As Object
    Private Sub Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the cursor in the short-name box so typing can start at once.
        txt_kurzname.Select()
    End Sub

    Private Sub btn_login_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_login.Click
        Dim ben_id As Integer
        Dim sql_string As String
        ' Doubling single quotes keeps the entered text inside the SQL string literals, and only
        ' rows with aktiv = 1 can match.
        sql_string = "select ID from T_BENUTZER where aktiv = 1 AND kurzname = '" & txt_kurzname.Text.Replace("'", "''") & "' AND kennwort = '" & txt_kennwort.Text.Replace("'", "''") & "'"
        ben_id = CInt(db_functions.one_shot_query(sql_string, False))

        ' A result of 0 counts as a failed login.
        If (ben_id <> 0) Then
            WSS.BEN.ID = ben_id
            Me.Close()
        Else
            MsgBox("Kurzname oder Kennwort falsch", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()

    End Sub

    Private Sub txt_kurzname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_kurzname.KeyDown
        ' Pressing Enter in either text box runs the same login path as clicking the button.
        If (e.KeyCode = System.Windows.Forms.Keys.Enter) Then
            btn_login.PerformClick()
        End If
    End Sub

    Private Sub txt_kennwort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_kennwort.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Enter) Then
            btn_login.PerformClick()
        End If
    End Sub


End Class
