''' <summary>
''' Lets the user pick a group from t_descgroup and enter a title, handing both back through
''' WSS.WSF. Load preselects the incoming group_id, then clears group_id and title, so cancelling or
''' closing returns 0 and an empty title.
''' </summary>
Public Class group_choice
    Inherits System.Windows.Forms.Form
    Dim lot As New list_of_tables
    Private Sub formular_choice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String = "Select ID, desc_group , desc_group as DisplayMember from t_descgroup order by desc_group"
        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, strSQL, cmb_group)
        Me.cmb_group.Value = WSS.WSF.group_id
        cmb_group.DropDownList.Columns(0).Width = cmb_group.Width
        WSS.WSF.group_id = 0
        WSS.WSF.title = ""
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        ' Exit Sub keeps the dialog open and WSS.WSF unchanged until a title is typed.
        If txb_title.Text = "" Then
            MsgBox("Bitte geben sie einen Titel fur das Formular ein", MsgBoxStyle.Exclamation, "Formular Titel") : Exit Sub
        End If
        WSS.WSF.group_id = CType(cmb_group.Value, Integer)
        WSS.WSF.title = txb_title.Text
        Me.Close()
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub
End Class
