' Edits the properties of the text block held in WSS.TXB. On load it fills the author and status
' combos and two checked list boxes, then shows either defaults for a new block or the block's
' current values. OK checks the name and user version, copies the fields back into WSS.TXB, marks
' it created and no longer new, and rewrites its group assignments in T_ZUORDNUNG. Cancel marks it
' not created. Each list box item carries its database ID after a '###' marker, which get_zuo and
' set_zuo split off to turn checked items into comma lists and back.
Partial Public Class txb_choice
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim lot As New list_of_tables

    Private Sub txb_choice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql_query As String = ""

        ' Combobox der Autoren befüllen
        sql_query = "select ID, name, name as DisplayMember from t_BENUTZER where aktiv = 1 AND ID > 0 order by name"
        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, sql_query, cmb_autor)

        ' Combobox der Status befüllen
        sql_query = "select ID, desc, desc as DisplayMember from t_descstatus where ID > 0"
        list_of_tables.JanusCombo_Fill_Oledb(WSS.access_connection, sql_query, cmb_status)

        ' Listen der Formulargruppen und Fachbereiche befüllen
        sql_query = "select (desc_group + SPACE(100) + '###' + STR(ID)) as myDescgroup  from T_DESCGROUP"
        ' Each item is the text padded with 100 spaces, then '###' and the ID, so the ID sits out
        ' of view while get_zuo and set_zuo can still split it off.
        lot.Fill_ListBox_With_Sql(WSS.access_connection, sql_query, form_group)

        sql_query = "select (Title + SPACE(100) + '###' + STR(ID)) as myTitle from T_FACHBEREIT"
        lot.Fill_ListBox_With_Sql(WSS.access_connection, sql_query, fach_group)

        ' Gruppen zuordnung laden
        load_zuordnung()

        ' Wenn ein neuer Baustein angelegt wird, die Steuerelement
        ' initialisieren (Defaultwerte)
        If WSS.TXB.neue Then

            cmb_autor.Value = WSS.BEN.ID
            cmb_status.Value = 1
            txt_name.Text = ""
            txt_description.Text = ""

            txt_user_version.Text = 1

            ' The owner version starts at 1 only when intern_use is set, otherwise at 0.
            If WSS.intern_use Then
                txt_owner_version.Text = 1
            Else
                txt_owner_version.Text = 0
            End If

            ' The date is shown as day-month-year.
            txt_date.Text = Format(Now(), "dd-MM-yyyy")
            Me.Text = "Neue Textbaustein"

        Else
            cmb_autor.Value = WSS.TXB.Author_ID
            cmb_status.Value = WSS.TXB.Status_ID

            Me.Text = "Textbaustein Eigenschaften"

            txt_name.Text = WSS.TXB.name
            txt_description.Text = WSS.TXB.description
            txt_user_version.Text = WSS.TXB.user_version
            txt_owner_version.Text = WSS.TXB.owner_version
            txt_date.Text = WSS.TXB.datum

        End If

        txt_name.Select()

    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click

        ' An empty name stops the save, and the form stays open.
        If txt_name.Text = "" Then
            MsgBox("Bitte geben Sie einen Namen für den Textbaustein ein", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Kunden Version prüfen
        If Not IsNumeric(txt_user_version.Text) Then
            MsgBox("Bitte geben Sie ein gültige Kundenversion ein", MsgBoxStyle.Exclamation)
            txt_user_version.Text = "1"
            txt_user_version.Focus()
            Exit Sub
        End If

        ' Objekt Textbaustein füllen
        WSS.TXB.name = txt_name.Text
        WSS.TXB.description = txt_description.Text
        WSS.TXB.user_version = CInt(txt_user_version.Text)
        WSS.TXB.owner_version = CInt(txt_owner_version.Text)
        WSS.TXB.Author_ID = cmb_autor.Value
        WSS.TXB.Status_ID = cmb_status.Value
        ' created tells the code that opened this form that the dialog was confirmed;
        ' btn_cancel_Click sets it False instead.
        WSS.TXB.created = True

        WSS.TXB.neue = False

        ' Zuordnung speichern
        save_zuordnung()

        Me.Close()

    End Sub

    Private Sub load_zuordnung()

        Dim zwstr As String = "select ZUO_FORM from T_ZUORDNUNG where ID = " & WSS.TXB.ID
        ' set_zuo only checks matching items and never unchecks any, so it relies on the boxes
        ' starting unchecked.
        Dim result As String = db_functions.one_shot_query(zwstr, False)
        set_zuo(form_group, result)

        zwstr = "select ZUO_FACH from T_ZUORDNUNG where ID = " & WSS.TXB.ID
        result = db_functions.one_shot_query(zwstr, False)

        set_zuo(fach_group, result)

    End Sub

    Private Sub save_zuordnung()


        Dim zwstr As String
        Dim tname As String = "T_ZUORDNUNG"

        Try

            ' Any earlier row for this ID is removed first, so unchecking everything leaves no row
            ' at all.
            zwstr = "delete * from " & tname & " where ID = " & WSS.TXB.ID
            db_functions.sql_cmd(zwstr, False)

            Dim form_string As String = get_zuo(form_group)
            Dim fach_string As String = get_zuo(fach_group)

            ' A row is written only if some item in either list is checked. The leading comma
            ' encloses every stored ID in commas, so IDs 3 and 12 are stored as ',3,12,'.
            If (form_string.Length + fach_string.Length) > 0 Then
                form_string = "," & form_string
                fach_string = "," & fach_string

                zwstr = "Insert into " & tname & " values(" & WSS.TXB.ID & ",'" & form_string.ToString & "','" & _
                fach_string.ToString & "')"

                db_functions.sql_cmd(zwstr, False)
            End If
        Catch ex As Exception
            ' The message shows the last SQL text together with the exception details.
            MsgBox(zwstr & Chr(13) & ex.Message & Chr(13) & ex.StackTrace & Chr(13) & zwstr, MsgBoxStyle.Exclamation, "Fehler: Zuordnung speichern")
        End Try


    End Sub

    Private Function get_zuo(ByVal lbox As CheckedListBox)
        Dim result As Object
        Dim oenum As System.Collections.IEnumerator
        Dim retstr As New System.Text.StringBuilder

        oenum = lbox.CheckedItems.GetEnumerator

        While oenum.MoveNext
            result = Split(CStr(oenum.Current), "###")
            ' STR() can put a space before the ID, hence the Trim. Each ID is followed by a comma,
            ' so checked items 3 and 12 give '3,12,'.
            retstr.Append(Trim(CStr(result(1))) & ",")
        End While
        Return retstr.ToString

    End Function


    Private Function set_zuo(ByVal lbox As CheckedListBox, ByVal zuo As String)

        Dim result As Object
        Dim als As System.String
        Dim oenum As System.Collections.IEnumerator
        Dim n As Integer
        oenum = lbox.Items.GetEnumerator

        For n = 0 To (lbox.Items.Count - 1)
            result = Split(CStr(lbox.Items(n)), "###")
            ' Wrapping the ID in commas keeps the search exact: ',2,' is not found in ',3,12,',
            ' but ',12,' is.
            als = "," & Trim(CStr(result(1))) & ","
            If InStr(zuo, als) <> 0 Then
                lbox.SetItemChecked(n, True)
            End If

        Next
    End Function

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' No fields are copied back, so WSS.TXB keeps its previous values.
        WSS.TXB.created = False
        Me.Close()
    End Sub
End Class
