' Asks whether the newer version of a form named by cls_update.formular_name should be installed.
' Both buttons write the answer to cls_update.install_formular and close the dialog, and the
' checkbox mirrors its state into cls_update.alle_formular_flag. A caller shows the dialog and
' afterwards reads these shared cls_update fields.
Partial Public Class frm_update_question
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frm_update_question_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label1.Text = "Von Formular " & cls_update.formular_name & " ist eine neue Version verfügbar." & _
                          Chr(10) & Chr(13)
    End Sub

    Private Sub cmd_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_new.Click

        cls_update.install_formular = True
        Me.Close()
    End Sub

    Private Sub cmd_old_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_old.Click
        cls_update.install_formular = False
        Me.Close()
    End Sub

    Private Sub check_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_all.CheckedChanged
        If check_all.Checked Then
            cls_update.alle_formular_flag = True
        Else
            cls_update.alle_formular_flag = False
        End If
    End Sub
End Class
