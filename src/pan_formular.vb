''' <summary>
''' Shows the selected form from WSS.WSF in the panel's labels, turning the author and group ids
''' into a name and a description with single-value queries. When fachbereit is set before
''' data_refresh runs, the text-block list is reloaded for the current subject; otherwise the list
''' is hidden.
''' </summary>
Public Class pan_formular

    Public fachbereit As Boolean

    Public Sub data_refresh()

        Dim tmp_sql As String

        '------------------------
        ' Formular selected
        '------------------------
        lbl_formular_name.Text = WSS.WSF.title
        tmp_sql = "select name from t_benutzer where aktiv = 1 AND id = " & WSS.WSF.author_id
        lbl_formular_autor.Text = db_functions.one_shot_query(tmp_sql, False)
        tmp_sql = "select desc_group from t_descgroup where id = " & WSS.WSF.group_id
        lbl_formular_group.Text = db_functions.one_shot_query(tmp_sql, False)
        lbl_formular_datum.Text = WSS.WSF.datum
        lbl_formular_version.Text = WSS.WSF.version
        ' Lets the labels repaint before the list query runs.
        Application.DoEvents()

        '----------------------------------
        ' Textbausteine anzeigen
        '----------------------------------
        If fachbereit Then
            lb_textbaustein.Items.Clear()
            ' Example: fach_id 3 and f_id 12 match rows whose rep_table is 'BERICHT_12'.
            tmp_sql = "select txb_id from t_fieldef where fach_id = " & WSS.WSC.fach_id & " AND rep_table = 'BERICHT_" & WSS.WSF.f_id & "'"
            db_functions.fill_object_with_values(lb_textbaustein, tmp_sql)
            lb_textbaustein.Visible = True
        Else
            lb_textbaustein.Visible = False
        End If

    End Sub

    Private Sub pan_formular_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
