''' <summary>
''' Lets the user sort report entries from T_FORMULAR into the groups of T_DESCGROUP. CB1 and LB1
''' show a source group and its entries, and CB2 and LB2 show a target group. init_combo loads both
''' combo boxes with the group names and fills HT with a name-to-id map. Each selection change runs
''' fill_list, which stores the choice in the combo's Tag and lists that group's entries. Moving
''' entries and creating, renaming or deleting groups write through db_functions and then call
''' init_combo, which reloads everything and restores the earlier selections from the Tags;
''' favourite marking only writes.
''' </summary>
Public Class frm_organisieren
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each group name (desc_group) to its id. init_combo rebuilds it, and the other methods
    ''' read it whenever a selected combo entry must become a group id for SQL.
    ''' </summary>
    Dim HT As New Hashtable

#Region " Wird vom Windows Form-Designer generiert "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu

    End Sub


#End Region

    Private Sub CB1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB1.SelectedIndexChanged
        fill_list(LB1, CB1)
    End Sub
    Private Sub CB2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB2.SelectedIndexChanged
        fill_list(LB2, CB2)
    End Sub
    Private Sub btn_move_to_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_to.Click
        change_group()
    End Sub
    Private Sub mnu_group_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_group_new.Click
        new_group()
    End Sub
    Private Sub mnu_group_rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_group_rename.Click
        rename_group()
    End Sub

    Private Sub mnu_group_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_group_delete.Click
        delete_group()
    End Sub
    Private Sub mnu_formular_move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_formular_move.Click
        change_group()
    End Sub
    Private Sub mnu_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_close.Click
        Me.Close()
    End Sub
    Private Sub cmd_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_abbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmd_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_group.Click
        Dim f As New frm_groups
        f.ShowDialog()

        ' frm_groups is shown modally, so this reload only runs after it closes and picks up
        ' whatever groups exist by then.
        init_combo()
    End Sub

    Private Sub cmd_favorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_favorite.Click
        set_favorite(True)
    End Sub

    Private Sub cmd_aus_favoriten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_aus_favoriten.Click
        set_favorite(False)
    End Sub

    ''' <summary>
    ''' Adds a tab_groups row with an empty rep_name. Single quotes in the input are doubled so they
    ''' stay inside the SQL string literal. An empty answer, which is also what a cancelled InputBox
    ''' returns, ends without change.
    ''' </summary>
    Private Sub mnu_add_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim st As String
        Dim res As String
        res = InputBox("Bitte geben Sie die Gruppe Name ein", "Neue Gruppe einfügen")
        If res = "" Then Exit Sub
        st = "insert into tab_groups (group_name,rep_name) values('" & Replace(res, "'", "''") & "','')"
        db_functions.sql_cmd(st, False)
        init_combo()
    End Sub
    Private Sub mnu_ren_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim st As New Text.StringBuilder
        Dim res As String
        res = InputBox("Bitte geben Sie die Gruppe Name ein", "Gruppe ändern")
        If res = "" Then Exit Sub
        st.Append("update tab_groups set group_name = '" & Replace(res, "'", "''") & "' where group_name = '")
        ' The group to rename is taken from CB1 if it has focus, otherwise from CB2.
        If CB1.Focused Then
            st.Append(Replace(CB1.Text, "'", "''") & "'")
        Else
            st.Append(Replace(CB2.Text, "'", "''") & "'")
        End If
        db_functions.sql_cmd(st.ToString, False)
        init_combo()
    End Sub
    ''' <summary>
    ''' Rows of the group that carry a rep_name are first reassigned to the group ' Allgemein'. The
    ''' delete that follows then only hits the rows with an empty rep_name.
    ''' </summary>
    Private Sub mnu_del_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim st As New Text.StringBuilder
        Dim res As String
        res = CB1.Text
        If res = "" Then Exit Sub
        st.Append("update tab_groups set group_name = ' Allgemein'")
        st.Append("where group_name = '" & Replace(res, "'", "''") & "' AND rep_name <> ''")
        db_functions.sql_cmd(st.ToString, False)
        ' Setting Length to 0 empties the builder so it can hold the second statement.
        st.Length = 0
        st.Append("delete from tab_groups where group_name = '" & Replace(res, "'", "''") & "'")
        db_functions.sql_cmd(st.ToString, False)
        init_combo()
    End Sub
    Private Sub groups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        init_combo()
    End Sub
    Private Sub init_combo()
        ' The Tag is saved first because setting CB1.SelectedIndex below fires
        ' CB1_SelectedIndexChanged, and its fill_list call overwrites CB1.Tag with the newly
        ' selected item.
        Dim tag1 As Object = CB1.Tag
        HT.Clear()
        CB1.Items.Clear()
        db_functions.fill_object_with_values(CB1, "select distinct desc_group from t_descgroup")
        CB2.Items.Clear()
        db_functions.fill_object_with_values(CB2, "select distinct desc_group from t_descgroup")
        db_functions.fill_hash_with_access_query(HT, "select desc_group,id from T_DESCGROUP")
        ' Selecting index 0 fills LB1 with the first group's entries. With no groups, the method
        ' stops after the warning.
        If CB1.Items.Count > 0 Then
            CB1.SelectedIndex = 0

        Else


            MsgBox("Es gibt keine Gruppe. Bitte wechseln Sie in den Gruppen-Manager" & Chr(13) _
            & "und erstellen Sie eine neue Gruppe.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Earlier choices are restored only if they still exist after the reload. For example,
        ' after a rename the old name is gone, so the first group is selected instead.
        If CB1.Items.Count > 0 Then
            If tag1 <> "" AndAlso CB1.Items.Contains(tag1) Then
                CB1.SelectedItem = tag1
            Else
                CB1.SelectedIndex = 0
            End If
            If CB2.Tag <> "" AndAlso CB2.Items.Contains(CB2.Tag) Then
                CB2.SelectedItem = CB2.Tag
            Else
                CB2.SelectedIndex = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Moves every selected LB1 entry to the group chosen in CB2 by setting its group_id. Nothing
    ''' happens when source and target have the same name or no entry is selected. The F_ID is the
    ''' part after "##" that fill_list appended to each item.
    ''' </summary>
    Public Sub change_group()
        Dim res_array
        Dim st As New Text.StringBuilder
        Dim s As Object
        Dim grp_id As Integer
        If CB1.Text = CB2.Text Then Exit Sub
        If LB1.SelectedItems.Count = 0 Then Exit Sub
        grp_id = HT(CB2.SelectedItem)
        For Each s In LB1.SelectedItems
            res_array = Split(s.ToString, "##")
            st.Length = 0
            st.Append("update T_FORMULAR set group_id = " & grp_id & " where F_ID = " & res_array(1))
            db_functions.sql_cmd(st.ToString, False)
        Next
        ' The source group name is kept and set again after the reload so LB1 shows the group the
        ' entries were moved out of.
        Dim S1 As String
        S1 = CB1.Text
        init_combo()
        CB1.Text = S1
    End Sub
    ''' <summary>
    ''' Sets FAVORITEN for each selected LB1 entry, with the Boolean concatenated as its string form
    ''' True or False. No reload follows, since fill_list does not show favourite status.
    ''' </summary>
    Public Sub set_favorite(ByVal fav As Boolean)
        If LB1.SelectedItems.Count = 0 Then Exit Sub
        Dim res_array
        Dim st As New Text.StringBuilder
        Dim s As Object
        For Each s In LB1.SelectedItems
            res_array = Split(s.ToString, "##")
            st.Length = 0
            st.Append("update T_FORMULAR set FAVORITEN = " & fav & " where F_ID = " & res_array(1))
            db_functions.sql_cmd(st.ToString, False)
        Next

    End Sub

    ''' <summary>
    ''' Lists the entries of the group selected in CB whose aktiv is 0 or more. Each item is the
    ''' title, 100 spaces, "##" and the F_ID, so the id sits past the visible width but can be
    ''' recovered by splitting on "##". For title Umsatz and F_ID 17, Split gives "Umsatz" plus
    ''' spaces at index 0 and "17" at index 1.
    ''' </summary>
    Public Sub fill_list(ByVal LB As ListBox, ByVal CB As ComboBox)
        Dim DR As OleDb.OleDbDataReader
        Dim st As New Text.StringBuilder
        Dim id As String
        LB.Items.Clear()
        ' Storing the selection in Tag lets init_combo reselect this group after it rebuilds the
        ' items.
        CB.Tag = CB.SelectedItem
        id = HT(CB.SelectedItem)
        Dim s As String
        s = "select title, f_id from t_formular where aktiv >=0 and  group_id = " & id
        ' DR is passed in unassigned; the reader used below is the return value.
        DR = db_functions.sql_query(s, DR)
        While DR.Read
            st.Length = 0
            st.Append(DR.GetValue(0) & Space(100) & "##" & DR.GetValue(1))
            LB.Items.Add(st.ToString)
        End While
        DR.Close()
        LB.Refresh()


    End Sub

    ''' <summary>
    ''' Renames the group selected in CB1 by its id after three checks: the name is not empty, has
    ''' at most 100 characters, and differs case-insensitively from every name in CB1.
    ''' </summary>
    Public Sub rename_group()
        Dim res As String
        Dim idx As Integer
        Dim st As String
        Dim gruppe_name As String
        idx = HT(CB1.SelectedItem)
        res = InputBox("", "Gruppe ändern " & CB1.SelectedItem, "")
        If res = "" Then
            MsgBox("Bitte geben Sie einen gültigen Gruppennamen name ein", MsgBoxStyle.Exclamation, "Gruppe ändern")
            Exit Sub
        End If
        If Len(res) > 100 Then
            MsgBox("Die eingegeben Text ist länger als 100 Buchstaben", MsgBoxStyle.Exclamation, "Gruppe ändern")
            Exit Sub
        End If
        For Each gruppe_name In CB1.Items
            If LCase(gruppe_name) = LCase(res) Then
                MsgBox("Dieser Gruppenname existiert schon", MsgBoxStyle.Exclamation, "Gruppe ändern")
                Exit Sub
            End If
        Next
        ' Quotes in the new name are doubled for the SQL literal. The row is matched by the id
        ' from HT, not by its old name.
        st = "update T_DESCGROUP set DESC_GROUP = '" & Replace(res, "'", "''") & "' WHERE ID =" & idx
        db_functions.sql_cmd(st, False)
        init_combo()
        MsgBox("Gruppe geändert", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Applies the same three checks as rename_group, then passes the name as the only value of a
    ''' one-element list to AddNew_Record for T_DESCGROUP.
    ''' </summary>
    Public Sub new_group()
        Dim res As String
        Dim idx As Integer
        Dim gruppe_name As String
        Dim list As ArrayList
        idx = HT(CB1.SelectedItem)
        res = InputBox("", "Bitte geben Sie einen gültigen Gruppennamen ein ", "")
        If res = "" Then
            MsgBox("Bitte geben Sie einen gültigen Gruppennamen ein", MsgBoxStyle.Exclamation, "Neu Gruppe")
            Exit Sub
        End If
        If Len(res) > 100 Then
            MsgBox("Die eingegeben Text ist länger als 100 Buchstaben", MsgBoxStyle.Exclamation, "Neu Gruppe")
            Exit Sub
        End If
        For Each gruppe_name In CB1.Items
            If LCase(gruppe_name) = LCase(res) Then
                MsgBox("Dieser Gruppenname existiert schon", MsgBoxStyle.Exclamation, "Add new group")
                Exit Sub
            End If
        Next
        list = New ArrayList
        list.Add(res)
        db_functions.AddNew_Record("T_DESCGROUP", list)
        init_combo()
        MsgBox("Neue Gruppe " & res & " hinzugefügt", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Deletes the group selected in CB1 only if LB1, which fill_list keeps on that group, is empty
    ''' and another group remains. LB1 lists only entries with aktiv of 0 or more, so entries with a
    ''' negative aktiv do not block the delete.
    ''' </summary>
    Public Sub delete_group()
        Dim idx As Integer
        Dim st As String
        idx = HT(CB1.SelectedItem)
        If LB1.Items.Count > 0 Then
            MsgBox("Die Gruppe kann nicht gelöscht werden. Sie enthält ein oder mehrere Berichte", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If CB1.Items.Count = 1 Then
            MsgBox("Die Gruppe kann nicht gelöscht werden. Es muss mindestens eine Gruppe bestehen", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        st = "delete from t_descgroup where id = " & idx

        db_functions.sql_cmd(st, False)
        init_combo()
        MsgBox("Gruppe gelöscht", MsgBoxStyle.Information)

        Exit Sub
    End Sub
End Class
