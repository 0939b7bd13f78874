' Shows the current and target structure and content versions, then on first activation runs the
' structure update followed by the content update. After each step it reads the shared
' update_error flag; a failure stops the sequence, reveals the Cancel and Details buttons and
' shows a message. Update_OK becomes True only when neither step reported an error, and then the
' form closes itself.
Imports EndUserDesigner.cls_update
Partial Public Class frm_update

    Dim details As Boolean
    Private Sub frm_update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_str_from.Text = UPD.version_db
        lbl_str_to.Text = UPD.version_update
        lbl_cont_from.Text = UPD.content_db
        lbl_cont_to.Text = UPD.content_update
        set_dataset()
    End Sub
    Private Sub do_update_structure()

        ' Pointing frm_log_list at this list before update_structure sends the structure messages
        ' here rather than to the content log.
        frm_log_list = log_list

        update_structure()

        If update_error = False Then
            Dim strsql As String = "Update T_VERSION SET DB_VERSION =" & UPD.version_update
            sql_cmd(strsql, False)
        End If

    End Sub
    Private Sub do_update_content()


        frm_log_list = Log_list2
        update_content()
        Dim strsql As String = "Update T_VERSION SET CONTENT_VERSION =" & UPD.content_update
        sql_cmd(strsql, False)

        ' Flags as favourites every form whose F_ID appears in T_CROSS.
        strsql = "update T_FORMULAR set favoriten = true " _
        & " where t_formular.F_ID in ( select T_CROSS.F_ID from T_CROSS )"


        sql_cmd(strsql, False)


        cmd_cancel.Enabled = True
        ds_formular.Dispose()
        ds_fieldef.Dispose()


    End Sub
    Private Sub cmd_details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_details.Click
        ' Each click flips between the expanded height of 376 and the compact height of 160.
        details = Not (details)
        If details Then
            Me.Height = 376

        Else
            Me.Height = 160

        End If

    End Sub

    Dim first_time As Boolean = True
    Dim timerswitch As Boolean
    ''' <summary>
    ''' Both Activated and Shown are handled, so the first_time guard makes do_update run only once.
    ''' </summary>
    Private Sub frm_update_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If first_time = False Then Exit Sub
        first_time = False
        do_update()

    End Sub
    Function do_update() As Boolean
        Dim msg As String
        Update_OK = False
        msg = "Der Update war nicht erfolgreich." & Chr(13) _
        & "Drucken Sie die Taste 'Details' für mehrere Informationen."

        ' Val compares the versions as numbers, so "10" counts as newer than "3", which a plain
        ' string comparison would get wrong.
        If Val(UPD.version_db) < Val(UPD.version_update) Then
            Me.Cursor = Cursors.WaitCursor
            do_update_structure()
            Me.Cursor = Cursors.Default
        End If

        If update_error = True Then
            cmd_cancel.Visible = True
            cmd_details.Visible = True
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)

            Exit Function
        End If

        ' This check is reached only when the structure step left update_error False.
        If Val(UPD.content_db) < Val(UPD.content_update) Then

            Me.Cursor = Cursors.WaitCursor
            do_update_content()
            Me.Cursor = Cursors.Default
        End If

        If update_error = True Then
            cmd_cancel.Visible = True
            cmd_details.Visible = True
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)

            Exit Function
        End If
        Update_OK = True
        Me.Close()


    End Function

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()


    End Sub


End Class
