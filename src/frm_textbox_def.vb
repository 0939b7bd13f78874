''' <summary>
''' Edits one ActiveReports textbox on a report layout as free text, an automatic field (date, page
''' number, page total, time), or today's date with a title. On load the report and textbox go to
''' F_DEF_2, a stored behaviour index is read from t_fieldef, and the mode is restored from markers
''' in the textbox Tag. On OK the Tag and Text are rewritten. Auto and date modes encode the choice
''' in Tag, while text mode saves through F_DEF_2 and puts the title into both Tag and Text. rpt and
''' MyTextbox must be set before the form loads.
''' </summary>
Public Class frm_textbox_def

    Public MyTextbox As DataDynamics.ActiveReports.TextBox
    Public rpt As DataDynamics.ActiveReports.ActiveReport 


    Private Sub rad_text_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_text.CheckedChanged
        If rad_text.Checked = True Then
            pan_text.Enabled = True
            cmb_auto.Enabled = False
            txt_date_title.Enabled = False
        End If
    End Sub

    Private Sub rad_auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_auto.CheckedChanged
        If rad_auto.Checked = True Then
            pan_text.Enabled = False
            cmb_auto.Enabled = True
            txt_date_title.Enabled = False
        End If
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Private Sub frm_textbox_def_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both fields are assigned before My_Initialize runs, so it works on this report and
        ' textbox.
        F_DEF_2.rpt = rpt
        F_DEF_2.ctrl = MyTextbox
        F_DEF_2.My_Initialize()
        cmb_auto.SelectedIndex = 0

        Dim SQL As String
        Dim res As String
        'see, if this textbox has a text definition behaviour
        SQL = "select beh from t_fieldef where rep_table = 'BERICHT_" & WSS.WSF.f_id & "' AND field_name = '" & Replace(MyTextbox.Name, "'", "''") & "'"
        res = db_functions.one_shot_query(SQL, False)


        ' An empty result means no stored row and selects behaviour 0. A non-numeric result would
        ' make CInt throw.
        If res <> "" Then
            cmb_beh.SelectedIndex = CInt(res)
        Else
            cmb_beh.SelectedIndex = 0
        End If


        ' A non-empty Tag holds earlier settings, which may switch the radio buttons and combo
        ' before the text mode check below.
        If MyTextbox.Tag <> "" Then
            get_textbox_autosettings()
        End If
       
        If rad_text.Checked = True Then
            txt_title.Text = MyTextbox.Text
        End If
        ' Default names such as "TextBox1" are matched case-insensitively on their first seven
        ' characters. They are preselected so typing replaces them.
        If LCase(Mid(txt_title.Text, 1, 7)) = "textbox" Then
            txt_title.Select()
            txt_title.SelectAll()
        End If
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        Dim prID As String
        Dim SQL As String

        ' The delete uses the fixed key "BERICHT_0", not the f_id key read at load.
        If rad_auto.Checked = True Or rad_date.Checked = True Then
            prID = "BERICHT_0"
            SQL = "DELETE FROM T_FIELDEF WHERE rep_table = '" & prID & "' AND FIELD_NAME = '" & Replace(MyTextbox.Name, "'", "''") & "'"
            db_functions.sql_cmd(SQL, False)
            set_textbox_autosettings()
        End If

        If rad_text.Checked = True Then
            F_DEF_2.save(cmb_beh.SelectedIndex)
            MyTextbox.Tag = txt_title.Text
            MyTextbox.Text = txt_title.Text
        End If

        Me.Close()

    End Sub

    Private Sub set_textbox_autosettings()
        If rad_date.Checked = True Then
            ' The title follows the marker, so Split on "#GETD#" recovers it at load. For example,
            ' "#GETD#Stand" gives "Stand".
            MyTextbox.Tag = "#GETD#" & txt_date_title.Text
            MyTextbox.Text = Format(Now, "dd.MM.yyyy").ToString

        Else
            Select Case cmb_auto.SelectedIndex
                Case 0 'Datum
                    MyTextbox.Tag = "_DATE_"
                    MyTextbox.Text = Format(Now, "dd.MM.yyyy")
                    MyTextbox.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
                    MyTextbox.SummaryType = DataDynamics.ActiveReports.SummaryType.None

                Case 1 'Seite nummber
                    ' Cases 1 and 2 share Tag "_". Load tells them apart only by SummaryRunning:
                    ' All means page number, otherwise page total.
                    MyTextbox.Tag = "_"
                    MyTextbox.Text = "Seite (Nr.)"
                    MyTextbox.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
                    MyTextbox.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
                    MyTextbox.CanGrow = False

                Case 2 'Seite summe
                    MyTextbox.Tag = "_"
                    MyTextbox.Text = "Seite (Summe)"
                    MyTextbox.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
                    MyTextbox.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
                    MyTextbox.CanGrow = False

                Case 3 'Uhr
                    MyTextbox.Tag = "_TIME_"
                    MyTextbox.Text = Format(Now, "HH:mm")
                    MyTextbox.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
                    MyTextbox.SummaryType = DataDynamics.ActiveReports.SummaryType.None

            End Select


        End If


    End Sub

    Private Sub get_textbox_autosettings()
        Dim [cstr] As String
        Dim mvar As Object

        [cstr] = MyTextbox.Tag
        ' InStr returns the marker position, and any nonzero position counts as True.
        If InStr([cstr], "#GETD#") Then
            rad_date.Checked = True
            MyTextbox.Text = Format(Now, "dd.MM.yyyy")
            mvar = Split([cstr], "#GETD#")
            txt_date_title.Text = mvar(1).ToString

        Else
            ' Any other Tag matches no case, so the radio state and combo stay unchanged.
            Select Case [cstr]
                Case "_DATE_"
                    rad_auto.Checked = True
                    cmb_auto.SelectedIndex = 0
                Case "_"
                    rad_auto.Checked = True
                    If MyTextbox.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All Then
                        cmb_auto.SelectedIndex = 1
                    Else
                        cmb_auto.SelectedIndex = 2
                    End If
                Case "_TIME_"
                    rad_auto.Checked = True
                    cmb_auto.SelectedIndex = 3

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other handlers this does not test Checked, so it also runs when rad_date becomes
    ''' unchecked.
    ''' </summary>
    Private Sub rad_date_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_date.CheckedChanged
        pan_text.Enabled = False
        cmb_auto.Enabled = False
        txt_date_title.Enabled = True

    End Sub

End Class
