''' <summary>
''' Dialog shown before a report is printed. On load it reads the global nfb flag, then shows a
''' message and one button panel chosen by the shared WSS.WSC.status. Each button's Tag picks the
''' outcome: print choices set WSS.WSC.retval to 1 and cancel choices set it to 0, and some first
''' write a new status through do_change_status. A refused choice shows a message and leaves the
''' dialog open with retval unchanged.
''' </summary>
Public Class Drucken

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim nfb As Boolean
    Private Sub Drucken_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim q As String = "select nfb from t_globals"
        ' The flag is loaded before init so that button_click can check it for every print choice.
        nfb = db_functions.one_shot_query(q, False)
        Me.init()
    End Sub

    Sub init()
        'nicht freigegebene berichte drucken ?
        Label1.Dock = DockStyle.Top
        Splitter1.Dock = DockStyle.Top
        Panel1.Dock = DockStyle.Bottom
        Panel2.Dock = DockStyle.Bottom
        Panel4.Dock = DockStyle.Bottom

        ' The order of this array sets how the docked controls stack against the top and bottom
        ' edges.
        Me.Controls.AddRange(New Control() {Panel1, Panel2, Panel4, Splitter1, Label1})
        ' A status other than 1, 2 or 4 leaves the label text and panel visibility as the designer
        ' set them.
        Select Case WSS.WSC.status
            Case 1
                Label1.Text = "Dieser Bericht ist noch in Bearbeitung." + Chr(13) + "Der Bearbeitungsstatus wird auf dem Ausdruck vermerkt. Sie können den Status automatisch mit dem Ausdruck ändern."
                Panel1.Visible = True
            Case 2
                Panel2.Visible = True
                Label1.Text = "Dieser Bericht ist noch nicht freigegeben." + Chr(13) + "Der Bearbeitungsstatus wird auf dem Ausdruck vermerkt. Sie können den Status automatisch mit dem Ausdruck ändern."
            Case 4
                Panel4.Visible = True
                Label1.Text = "Wollen Sie diesen bereits archivierten Bericht wirklich erneut drucken?"
        End Select

    End Sub

    Public Sub button_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click, btn_6.Click, btn_7.Click, btn_8.Click, btn_9.Click
        ' Tags are shared across panels, so several buttons map to the same case, such as 4, 7 and
        ' 9 for cancel.
        Select Case sender.tag
            Case 1, 8
                'Drucken In Bearbeitung
                If Not Me.nfb Then MsgBox("Nicht freigegebene Berichte können nicht gedruckt werden.", MsgBoxStyle.Exclamation) : Exit Sub
                WSS.WSC.retval = 1
            Case 2
                'Zur Korrektur freigeben und Drucken ZUR KORREKTUR
                If Not Me.nfb Then MsgBox("Nicht freigegebene Berichte können nicht gedruckt werden.", MsgBoxStyle.Exclamation) : Exit Sub
                ' The status is written before retval is set, and retval becomes 1 whatever
                ' do_change_status returns.
                Me.do_change_status(2)
                WSS.WSC.retval = 1

            Case 3, 6
                'Freigeben und Drucken
                If Not WSS.BEN.BF Then MsgBox("Sie verfügen nicht über die Berechtigung Berichte freizugeben.", MsgBoxStyle.Exclamation) : Exit Sub
                Me.do_change_status(3)
                WSS.WSC.retval = 1

            Case 4, 7, 9
                'Abbrechen   aller
                WSS.WSC.retval = 0

            Case 5
                'Drucken ZUR KORREKTUR
                If Not Me.nfb Then MsgBox("Nicht freigegebene Berichte können nicht gedruckt werden.", MsgBoxStyle.Exclamation) : Exit Sub
                WSS.WSC.retval = 1

        End Select
        Me.Close()
    End Sub

    Public Function do_change_status(ByVal st As Integer) As Integer
        Dim res As Integer
        Dim cmd As New System.Text.StringBuilder
        Try

            Dim tablename As String = "T_CROSS"
            cmd.Length = 0
            ' The new status is written as a quoted value, and the row is chosen by WSS.WSC.CR_ID.
            cmd.Append("update T_CROSS set status = '" & st & "' where ID = " & WSS.WSC.CR_ID)

            ' The status in memory changes only after the update succeeded.
            If db_functions.sql_cmd(cmd.ToString, False) IsNot Nothing Then Return 0
            WSS.WSC.status = st
            res = 1
        Catch ex As Exception
            ' After an exception, res keeps its default of 0 and the in-memory status is
            ' unchanged.
            MsgBox(cmd.ToString & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: status ändern")
        End Try
        Return res
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_abbrechen.Click

        ' Closing here does not assign WSS.WSC.retval.
        Me.Close()
    End Sub
End Class
