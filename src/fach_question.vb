Imports System.Data.OleDb

Public Class fach_question
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the user confirms, because OK and a double-click write the chosen ID into
    ''' its fachbereit field.
    ''' </summary>
    Public caller As B_Editor_2
    ''' <summary>
    ''' Semicolon-separated IDs that limit the list; non-numeric parts are skipped, so "3;x;7"
    ''' allows 3 and 7.
    ''' </summary>
    Public userdata As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents list_fach As System.Windows.Forms.ListBox
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.list_fach = New System.Windows.Forms.ListBox
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.Text = "Bitte wählen Sie einen Fachbereich aus:"
        '
        'list_fach
        '
        Me.list_fach.Location = New System.Drawing.Point(8, 32)
        Me.list_fach.Name = "list_fach"
        Me.list_fach.Size = New System.Drawing.Size(280, 160)
        Me.list_fach.TabIndex = 0
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(112, 204)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(84, 24)
        Me.cmd_ok.TabIndex = 1
        Me.cmd_ok.Text = "OK"
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(204, 204)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(84, 24)
        Me.cmd_cancel.TabIndex = 2
        Me.cmd_cancel.Text = "Abbrechen"
        '
        'fach_question
        '
        Me.AcceptButton = Me.cmd_ok
        Me.CancelButton = Me.cmd_cancel
        Me.ClientSize = New System.Drawing.Size(296, 236)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.list_fach)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fach_question"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fachbereich"
        Me.ResumeLayout(False)
    End Sub

    Private Sub fach_question_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        Dim ids As New ArrayList
        Dim s As String
        For Each s In Split(userdata, ";")
            If IsNumeric(s) Then ids.Add(CInt(s))
        Next
        Dim da As New OleDbDataAdapter("select ID, title from T_FACHBEREIT order by title", WSS.access_connection)
        da.Fill(dt)
        ' Runs backwards so RemoveAt does not shift rows still to be checked; an empty userdata
        ' removes every row.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If Not ids.Contains(CInt(dt.Rows(i)("ID"))) Then dt.Rows.RemoveAt(i)
        Next
        list_fach.DisplayMember = "title"
        list_fach.ValueMember = "ID"
        list_fach.DataSource = dt
    End Sub

    ''' <summary>
    ''' A double-click on a list entry confirms it the same way as OK.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click, list_fach.DoubleClick
        ' With no selection, e.g. when the list is empty, the dialog stays open.
        If list_fach.SelectedValue Is Nothing Then Exit Sub
        caller.fachbereit = CInt(list_fach.SelectedValue)
        Me.Close()
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub
End Class
