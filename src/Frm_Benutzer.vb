''' <summary>
''' Edits one row of T_BENUTZER, creating a user when neue is True or changing the user whose ID the
''' caller put in TEMP_BEN before showing the form. Load fills the controls from the stored record
''' through get_ben, then clears loading so that the role radios start applying their preset
''' permissions. Every checkbox and report radio copies its state into TEMP_BEN as it changes. On OK
''' the input is checked, copied into TEMP_BEN, turned into an ordered value list by build_array and
''' written by add_ben or update_ben, and save_failed decides whether the form closes.
''' </summary>
Public Class Frm_Benutzer
    ''' <summary>
    ''' Working copy of the user that all handlers read and write; for an existing user only ID has
    ''' to be set before Load.
    ''' </summary>
    Public TEMP_BEN As BEN_info = New BEN_info
    Public neue As Boolean
    ''' <summary>
    ''' Stays True until Load has finished, so the role radios that get_ben checks do not overwrite
    ''' the stored permissions with presets.
    ''' </summary>
    Private loading As Boolean = True
    ''' <summary>
    ''' Set by add_ben and update_ben, and read by btn_ok_Click to keep the form open after a failed
    ''' write.
    ''' </summary>
    Private save_failed As Boolean

    Private Sub Frm_Benutzer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not neue Then
            get_ben(TEMP_BEN.ID)
            Me.Text = "Mitarbeiter : " & TEMP_BEN.kurzname & " ( " & TEMP_BEN.name & " )"
            ' The comparison ignores case, so "Administrator" is matched too; for that account the
            ' short name and user management cannot be changed.
            If LCase(TEMP_BEN.kurzname) = "administrator" Then
                txt_kurzname.Enabled = False
                check_benutzer_verwaltung.Enabled = False
                GroupBox1.Enabled = False
            End If
        End If
        ' Cleared only after get_ben has set every control, so later clicks on the role radios
        ' apply their presets.
        loading = False
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' The trimmed text is written back to the boxes, so the emptiness checks and the saved
        ' value use what the user sees.
        txt_kurzname.Text = Trim(txt_kurzname.Text)
        txt_name.Text = Trim(txt_name.Text)

        If txt_kurzname.Text = "" Then
            MsgBox("Feld Kurzname ist leer", 48) : Return
        End If
        If txt_name.Text = "" Then
            MsgBox("Feld Name ist leer", 48) : Return
        End If
        ' The two password boxes are compared without case, so "Abc" and "abc" count as equal.
        If LCase(txt_kennwort.Text) <> LCase(txt_kennwort_2.Text) Then
            MsgBox("Bitte überprufen Sie die Kennwort", 48) : Return
        End If

        ' Single quotes are doubled, so O'Neil is searched as o''neil; only active users are
        ' matched, and case is ignored.
        Dim temp As String = "select kurzname from t_benutzer where aktiv = 1 AND lcase(kurzname) = '" & Replace(LCase(txt_kurzname.Text), "'", "''") & "'"
        Dim kurzname As String = LCase(one_shot_query(temp, False))

        ' An empty result means no active user has this short name; when editing, a match is
        ' accepted only if it is the user's own current short name, so a change of case alone
        ' passes.
        If kurzname <> "" Then
            If neue Then
                MsgBox("Kurzname schön benutzen", 48) : Return
            Else
                If LCase(txt_kurzname.Text) <> LCase(TEMP_BEN.kurzname) Then
                    MsgBox("Kurzname schön benutzen", 48) : Return
                End If
            End If
        End If

        TEMP_BEN.kurzname = txt_kurzname.Text
        TEMP_BEN.name = txt_name.Text
        TEMP_BEN.kennwort = txt_kennwort.Text
        If radio_autor.Checked Then TEMP_BEN.Art = 1
        If radio_schreibkraft.Checked Then TEMP_BEN.Art = 2
        If radio_administrator.Checked Then TEMP_BEN.Art = 3
        If check_berichte_schreiben.Checked Then TEMP_BEN.BS = True Else TEMP_BEN.BS = False
        If check_berichte_freigeben.Checked Then TEMP_BEN.BF = True Else TEMP_BEN.BF = False
        If check_formulare_bearbeiten.Checked Then TEMP_BEN.FB = True Else TEMP_BEN.FB = False
        If check_textbausteine_bearbeiten.Checked Then TEMP_BEN.TB = True Else TEMP_BEN.TB = False
        If check_benutzer_verwaltung.Checked Then TEMP_BEN.BV = True Else TEMP_BEN.BV = False
        If radio_berichte_keine.Checked Then TEMP_BEN.BA = 0
        If radio_berichte_eigene.Checked Then TEMP_BEN.BA = 1
        If radio_berichte_alle.Checked Then TEMP_BEN.BA = 2
        ' All rows lose the standard flag before this user is saved with it, so after saving this
        ' user is the only one marked.
        If check_standard.Checked Then
            temp = "update T_BENUTZER set stan_ben = False"
            sql_cmd(temp, False)
            TEMP_BEN.stan_ben = True
        Else
            TEMP_BEN.stan_ben = False
        End If

        ' When the write fails, the form stays open with the entered values so they can be
        ' corrected.
        If neue Then
            add_ben()
            If Not save_failed Then Me.Close()
        Else
            update_ben(TEMP_BEN.ID)
            If Not save_failed Then Me.Close()
        End If

    End Sub

#Region "Checkbox"

    Private Sub radio_autor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_autor.CheckedChanged
        ' Skipped during Load so that the stored flags are kept; afterwards each click replaces
        ' all five permission checkboxes and the report scope.
        If loading Then Return
        If radio_autor.Checked Then
            TEMP_BEN.Art = 1
            ' Setting Checked fires the checkbox handlers below, which also update TEMP_BEN.
            check_berichte_schreiben.Checked = True
            check_berichte_freigeben.Checked = True
            check_benutzer_verwaltung.Checked = False
            check_formulare_bearbeiten.Checked = False
            check_textbausteine_bearbeiten.Checked = False
            radio_berichte_alle.Checked = True
        End If
    End Sub

    Private Sub radio_schreibkraft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_schreibkraft.CheckedChanged
        If loading Then Return
        If radio_schreibkraft.Checked Then
            TEMP_BEN.Art = 2
            ' Same as the author preset, except that releasing reports is switched off.
            check_berichte_schreiben.Checked = True
            check_berichte_freigeben.Checked = False
            check_benutzer_verwaltung.Checked = False
            check_formulare_bearbeiten.Checked = False
            check_textbausteine_bearbeiten.Checked = False
            radio_berichte_alle.Checked = True
        End If
    End Sub


    Private Sub radio_administrator_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_administrator.CheckedChanged
        If loading Then Return
        If radio_administrator.Checked Then
            TEMP_BEN.Art = 3
            ' The administrator preset turns on the three management rights, turns off both report
            ' rights and sets the report scope to none (BA 0).
            check_benutzer_verwaltung.Checked = True
            check_formulare_bearbeiten.Checked = True
            check_textbausteine_bearbeiten.Checked = True
            check_berichte_schreiben.Checked = False
            check_berichte_freigeben.Checked = False
            radio_berichte_keine.Checked = True
        End If
    End Sub


    Private Sub check_berichte_schreiben_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_berichte_schreiben.CheckedChanged
        ' Runs during Load as well; there it only writes back the value get_ben has just read.
        If check_berichte_schreiben.Checked Then TEMP_BEN.BS = True Else TEMP_BEN.BS = False
    End Sub

    Private Sub check_berichte_freigeben_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_berichte_freigeben.CheckedChanged
        If check_berichte_freigeben.Checked Then TEMP_BEN.BF = True Else TEMP_BEN.BF = False
    End Sub

    Private Sub check_formulare_bearbeiten_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_formulare_bearbeiten.CheckedChanged
        If check_formulare_bearbeiten.Checked Then TEMP_BEN.FB = True Else TEMP_BEN.FB = False
    End Sub

    Private Sub check_textbausteine_bearbeiten_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_textbausteine_bearbeiten.CheckedChanged
        If check_textbausteine_bearbeiten.Checked Then TEMP_BEN.TB = True Else TEMP_BEN.TB = False
    End Sub

    Private Sub check_benutzer_verwaltung_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles check_benutzer_verwaltung.CheckedChanged
        If check_benutzer_verwaltung.Checked Then TEMP_BEN.BV = True Else TEMP_BEN.BV = False
    End Sub

#End Region '' Ende checkbox

#Region "RadioButtons"

    Private Sub radio_berichte_eigene_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_berichte_eigene.CheckedChanged
        ' The BA values are 0 for none, 1 for own and 2 for all, the same mapping btn_ok_Click and
        ' get_ben use.
        If radio_berichte_eigene.Checked Then TEMP_BEN.BA = 1
    End Sub

    Private Sub radio_berichte_alle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_berichte_alle.CheckedChanged
        If radio_berichte_alle.Checked Then TEMP_BEN.BA = 2
    End Sub

    Private Sub radio_berichte_keine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_berichte_keine.CheckedChanged
        If radio_berichte_keine.Checked Then TEMP_BEN.BA = 0
    End Sub

#End Region '' ende radiobutton

    ''' <summary>
    ''' build_array assigns MAX(ID)+1; after the insert MAX(ID) is read again, and the default
    ''' settings rows are created for that ID.
    ''' </summary>
    Public Sub add_ben()
        Dim temp As String
        Dim tabelle As String = "T_BENUTZER"
        Try
            Dim arr As New ArrayList
            build_array(arr)
            save_failed = Not AddNew_Generic_Record(tabelle, arr, False)
            ' A failed insert leaves save_failed True and skips the default settings.
            If save_failed Then Return
            temp = "Select MAX (ID) from T_BENUTZER"
            TEMP_BEN.ID = one_shot_query(temp, False)
            Save_Default_Zugriff(TEMP_BEN.ID)
        Catch ex As Exception
            ' temp holds the MAX query only if the error came after it was assigned; before that
            ' it adds nothing to the message.
            save_failed = True
            MsgBox(temp & vbCr & ex.Message & vbCr & ex.StackTrace, 48, "Fehler: Datenbank - Neuer Benutzer") : Return
        End Try
    End Sub

#Region "Default Zugriff fur neu Benutzer"
    ''' <summary>
    ''' Inserts one T_SETTINGS row for each of the seven entries, each holding the user id, two
    ''' names and a number.
    ''' </summary>
    Private Sub Save_Default_Zugriff(ByVal id As String)
        Dim temp As New Text.StringBuilder

        Dim def_ordner(7, 3) As String
        def_ordner(0, 0) = "Empfänger"
        def_ordner(0, 1) = "Empfänger"
        def_ordner(0, 2) = 1
        def_ordner(1, 0) = "Berichte"
        def_ordner(1, 1) = "Berichte"
        def_ordner(1, 2) = 5
        def_ordner(2, 0) = "Fachbereiche"
        def_ordner(2, 1) = "Fachbereiche"
        def_ordner(2, 2) = 7
        def_ordner(3, 0) = "Formulare"
        def_ordner(3, 1) = "Formulare\ Favoriten"
        def_ordner(3, 2) = 4
        def_ordner(4, 0) = "Mitarbeiter"
        def_ordner(4, 1) = "Mitarbeiter"
        def_ordner(4, 2) = 2
        def_ordner(5, 0) = "Patienten"
        def_ordner(5, 1) = "Patienten"
        def_ordner(5, 2) = 3
        def_ordner(6, 0) = "Textbausteine"
        def_ordner(6, 1) = "Textbausteine"
        def_ordner(6, 2) = 6
        Dim arr As New ArrayList
        ' Runs over rows 0 to 6, the seven rows filled above.
        For i As Integer = 0 To 6
            ' The list is emptied on each pass, so each insert gets exactly four values.
            arr.Clear()
            arr.Add(id)
            arr.Add(def_ordner(i, 0))
            arr.Add(def_ordner(i, 1))
            arr.Add(def_ordner(i, 2))
            AddNew_Generic_Record("T_SETTINGS", arr, False)
        Next


    End Sub
#End Region

    Public Sub update_ben(ByVal id As Integer)
        Dim tabelle As String = "T_BENUTZER"
        Try
            Dim arr As New ArrayList
            build_array(arr)
            ' build_array leaves out the ID here because neue is False; the row is addressed by
            ' id.
            save_failed = Not Update_Record(tabelle, arr, id)
            ' Reloads the record so TEMP_BEN and the controls show the stored values.
            get_ben(id)
        Catch ex As Exception
            save_failed = True
            MsgBox(id & vbCr & ex.Message & vbCr & ex.StackTrace, 48, "Fehler: Datenbank - Update Benutzer") : Return
        End Try
    End Sub

    Public Sub get_ben(ByVal id As Integer)
        ' Get_Benutzer_Info fills TEMP_BEN, and the controls are then set from it.
        Call Get_Benutzer_Info(id, TEMP_BEN)
        txt_kurzname.Text = TEMP_BEN.kurzname
        txt_name.Text = TEMP_BEN.name
        txt_kennwort.Text = TEMP_BEN.kennwort
        txt_kennwort_2.Text = TEMP_BEN.kennwort
        ' An Art outside 1 to 3 leaves every role radio as it was.
        Select Case TEMP_BEN.Art
            Case 1
                radio_autor.Checked = True
            Case 2
                radio_schreibkraft.Checked = True
            Case 3
                radio_administrator.Checked = True
        End Select
        ' The flags are set after the role radio, so the stored values win over any preset.
        check_berichte_schreiben.Checked = TEMP_BEN.BS
        check_berichte_freigeben.Checked = TEMP_BEN.BF
        check_formulare_bearbeiten.Checked = TEMP_BEN.FB
        check_textbausteine_bearbeiten.Checked = TEMP_BEN.TB
        check_benutzer_verwaltung.Checked = TEMP_BEN.BV
        check_standard.Checked = TEMP_BEN.stan_ben

        ' A user with a password cannot be the standard user, so the box is unchecked and
        ' disabled.
        If txt_kennwort.Text <> "" Then
            check_standard.Checked = False
            check_standard.Enabled = False
        End If


        ' A BA outside 0 to 2 leaves the report radios unchanged.
        Select Case TEMP_BEN.BA
            Case 0
                radio_berichte_keine.Checked = True
            Case 1
                radio_berichte_eigene.Checked = True
            Case 2
                radio_berichte_alle.Checked = True
        End Select
    End Sub

    Private Sub build_array(ByVal arr As ArrayList)
        ' The ID goes first only for a new user; for an update the list starts at kurzname.
        If neue Then
            Dim temp As String = "Select MAX (ID) from T_BENUTZER"
            ' The new ID is one above the current highest, for example 13 when the highest is 12.
            TEMP_BEN.ID = 1 + one_shot_query(temp, False)
            arr.Add(TEMP_BEN.ID)
        End If
        arr.Add(TEMP_BEN.kurzname)
        arr.Add(TEMP_BEN.name)
        arr.Add(TEMP_BEN.kennwort)
        arr.Add(TEMP_BEN.Art)
        arr.Add(TEMP_BEN.BS)
        arr.Add(TEMP_BEN.BF)
        arr.Add(TEMP_BEN.FB)
        arr.Add(TEMP_BEN.TB)
        arr.Add(TEMP_BEN.BV)
        arr.Add(TEMP_BEN.BA)
        ' A constant 1 is written at this position on every insert and update.
        arr.Add(1)
        arr.Add(TEMP_BEN.stan_ben)
    End Sub

    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click
        Me.Close()
    End Sub

    Private Sub txt_kennwort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_kennwort.TextChanged
        ' The standard checkbox is enabled only while both password boxes are empty; typing a
        ' single character disables and unchecks it.
        check_standard.Enabled = False
        If txt_kennwort.Text = "" AndAlso txt_kennwort_2.Text = "" Then
            check_standard.Enabled = True
        End If
        If Not check_standard.Enabled Then check_standard.Checked = False
    End Sub

    Private Sub txt_kennwort_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_kennwort_2.TextChanged
        ' The same rule as for the first box, so a change in either box checks the condition
        ' again.
        check_standard.Enabled = False
        If txt_kennwort.Text = "" AndAlso txt_kennwort_2.Text = "" Then
            check_standard.Enabled = True
        End If
        If Not check_standard.Enabled Then check_standard.Checked = False
    End Sub
End Class
