' Shows a dialog that builds its input controls at run time from the column list of a select on
' one of three tables, then inserts a new row or updates an existing one. The caller sets table,
' status and, for updates, id before the form loads. The load handler picks the select,
' create_fields lays out one label and one control per column except ID and records each control
' in ht, and fill_fields copies an existing row's values in. On OK the form checks required fields
' and text length, build_array turns ht into an ordered value list, and add_new_record or
' update_entry hands it to db_functions. Both set save_failed, and the form closes only when it is
' False.
Option Explicit On 

Imports System.Data.OleDb

Partial Public Class frm_insert
    Public connstring As String
    Public sql As String
    Public caller As Object
    Public table As String
    Public id As Integer
    Private lot As New list_of_tables
    ''' <summary>
    ''' Controls created by create_fields, keyed by their column alias and indexed from 1 in column
    ''' order. The ID column is never added, so item 1 is the first column after ID.
    ''' </summary>
    Private ht As New Collection
    ' Set when the last save to the database did not succeed, so the form stays open.
    Private save_failed As Boolean

    Public Enum ftype
        label
        textbox
        datetime
    End Enum

    ''' <summary>
    ''' Mode of the dialog held in status: insert creates a row, update edits row id, and done makes
    ''' OK clear the fields and return to insert.
    ''' </summary>
    Public Enum stat
        insert = 1
        update = 2
        done = 3
    End Enum

    Public status As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frm_insert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        connstring = WSS.access_connstring
        Dim x As Integer
        Dim y As Integer

        ' The column aliases become both the label texts and the ht keys. ID must stay the first
        ' column, because create_fields and fill_fields skip column 0. fill_fields appends a where
        ' clause to this text, so it must not contain one. For any other table name, sql keeps
        ' whatever value it already had.
        Select Case table
            Case "T_PATIENTS"
                Me.Text = "Patient"
                sql = "Select ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], vorname as [Vorname],zusatz as [Zusatz],datum as [Geburtsdatum],strasse as [Straße], ort as [Ort], plz as [Plz], land as [Land],tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web] from " & table

            Case "T_DOCTORS"
                Me.Text = "Arzt"
                sql = "Select ID, anredekurz as [Anrede], anredelang as [AnredeLang], name as [Name], vorname as [Vorname],zusatz as [Zusatz],strasse as [Straße], ort as [Ort], plz as [Plz], land as [Land],tel as [Telefon], firma as [Firma], mobil as [Mobil], fax as [Fax], email as [E-Mail], web as [Web] from " & table

            Case "T_FACHBEREIT"
                Me.Text = "Fachbereich"
                sql = "Select ID, title as [Titel], description as [Beschreibung] from " & table

        End Select

        ' Remembers the centre before create_fields resizes the form, so it can be re-centred
        ' afterwards. Dividing with / gives a Double, which is rounded back into the Integer.
        x = Me.Left + Me.Width / 2
        y = Me.Top + Me.Height / 2

        Call create_fields()
        Dim t As System.Drawing.Color = System.Drawing.SystemColors.Info

        Select Case table
            ' Marks the fields that cmd_ok_Click requires. For patients and doctors, items 3 and 4
            ' are Name and Vorname, because Anrede and AnredeLang come first. "telefon" finds the
            ' "Telefon" control because Collection keys ignore case.
            Case "T_PATIENTS", "T_DOCTORS"
                Dim text1 As TextBox
                text1 = CType(ht.Item(3), TextBox)
                text1.BackColor = t
                text1 = CType(ht.Item(4), TextBox)
                text1.BackColor = t
                text1 = CType(ht.Item("telefon"), TextBox)
                text1.BackColor = t
            Case "T_FACHBEREIT"
                Dim text1 As TextBox
                ' Item 1 for T_FACHBEREIT is Titel, the only required field there.
                text1 = CType(ht.Item(1), TextBox)
                text1.BackColor = t
        End Select

        Me.Left = x - Me.Width / 2
        Me.Top = y - Me.Height / 2

        If status = stat.update Then

            ' After loading the row, the caption gets the first two identifying fields appended,
            ' e.g. "Patient : Name , Vorname" or "Fachbereich : Titel , Beschreibung".
            Call fill_fields(id)
            Dim str As String = " : "

            Select Case table

                Case "T_PATIENTS", "T_DOCTORS"
                    Dim te As TextBox
                    te = CType(ht.Item(3), TextBox)
                    str = str & te.Text
                    te = CType(ht.Item(4), TextBox)
                    str = str & " , " & te.Text
                    Me.Text = Me.Text & str.ToString

                Case "T_FACHBEREIT"
                    Dim text As TextBox
                    text = CType(ht.Item(1), TextBox)
                    str = str & text.Text
                    text = CType(ht.Item(2), TextBox)
                    str = str & " , " & text.Text
                    Me.Text = Me.Text & str.ToString

            End Select

        Else
            Me.Text = "Unbenannt - " & Me.Text
        End If

        Container.Controls.Item(0).Focus()

        Dim entr As Object
        For Each entr In ht

        Next

        ' Puts the cursor into the first generated input control, which is the first column after
        ' ID.
        Dim s As Control
        s = ht.Item(1)
        s.Select()
    End Sub

    Private Sub cmd_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Behaviour depends on status; any failed check shows a message and leaves without saving or
    ''' closing.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click


        Select Case status

            Case stat.insert
                Dim caption As String
                Select Case table
                    Case "T_PATIENTS", "T_DOCTORS"
                        caption = "name"
                        ' Late-bound access to Text, which works for both TextBox and calendar
                        ' controls.
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                        caption = "vorname"
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                        caption = "telefon"
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                    Case "T_FACHBEREIT"
                        caption = "titel"
                        Dim tb As TextBox
                        tb = ht.Item(caption.ToString)
                        If tb.Text = "" Then
                            MsgBox("Feld " & tb.Name & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                End Select

                ' Only text boxes are limited to 100 characters; calendar controls are skipped.
                Dim obj As Object
                For Each obj In ht
                    If TypeOf obj Is TextBox Then
                        If obj.TextLength > 100 Then
                            MsgBox("Die eingegeben Text ist länger als 100 Buchstaben", MsgBoxStyle.Exclamation, "Inhalt speichern")
                            Exit Sub
                        End If
                    End If
                Next

                Call add_new_record()
                ' add_new_record sets save_failed, so on a failed insert the dialog stays open
                ' with the entered values.
                If Not save_failed Then Me.Close()

            ' Clears every control in ht and switches back to insert mode, so the same dialog can
            ' take another new record.
            Case stat.done
                Me.cmd_ok.Text = "OK"

                Dim test As Object
                For Each test In ht
                    test.Text = ""
                Next

                status = stat.insert
                Me.Container.Enabled = True
                Dim s As Control
                s = ht.Item(1)
                s.Select()

            Case stat.update
                ' In update mode the length check runs before the required-field checks, the
                ' reverse of insert mode. Either failure still exits without saving.
                Dim test As Object
                For Each test In ht
                    If TypeOf test Is TextBox Then
                        If test.TextLength > 100 Then
                            MsgBox("Die eingegeben Text ist länger als 100 Buchstaben", MsgBoxStyle.Exclamation, "Inhalt speichern")
                            Exit Sub
                        End If
                    End If
                Next

                Select Case table
                    Case "T_PATIENTS", "T_DOCTORS"
                        Dim caption As String
                        caption = "name"
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                        caption = "vorname"
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                        caption = "telefon"
                        If ht.Item(caption).Text = "" Then
                            MsgBox("Feld " & caption & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If

                    Case "T_FACHBEREIT"
                        Dim caption As String
                        caption = "titel"
                        Dim tb As TextBox
                        tb = ht.Item(caption)
                        If tb.Text = "" Then
                            MsgBox("Feld " & tb.Name & " ist leer", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If
                End Select

                Call update_entry(id)
                If Not save_failed Then Me.Close()

        End Select

    End Sub

    Private Sub cmd_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_abbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the currently chosen patient or doctor id in WSS.WSC, depending on table, and closes
    ''' without saving.
    ''' </summary>
    Private Sub cmd_nothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If table = "T_PATIENTS" Then WSS.WSC.patient_id = 0
        If table = "T_DOCTORS" Then WSS.WSC.doctor_id = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Layout example for T_FACHBEREIT with 3 columns: height 3*30=90, then 90+2*10+24=134. Width
    ''' 10+100+250+50=410. Each row is 30 px lower than the one before.
    ''' </summary>
    Public Sub create_fields()
        Dim max_fields As Integer
        Dim dr As OleDbDataReader
        Try

            Dim top As Integer = 10 ' start top position for first label
            Dim topspace As Integer = 4
            Dim abstand As Integer = 30
            Dim left As Integer = 10
            Dim labelheight As Integer = 20
            Dim labelwidth As Integer = 250
            Dim firstcell As Integer = 100
            Dim cellwidth As Integer = 80
            Dim buttonheight As Integer = 24

            dr = db_functions.sql_query(sql, dr)

            If Not (dr Is Nothing) Then
                Me.Height = dr.FieldCount * abstand
                Container.Height = Me.Height - Container.Top
                Me.Height = Me.Height + 2 * top + buttonheight

                Me.Width = left + firstcell + labelwidth + firstcell / 2

                ' Starts at 1 so the ID column gets no control.
                For max_fields = 1 To dr.FieldCount - 1
                    Dim lab As New Label
                    lab.Text = dr.GetName(max_fields)
                    lab.Left = left
                    lab.Top = top + topspace
                    lab.Width = cellwidth

                    Container.Controls.Add(lab)

                    Dim thing As Object
                    Dim dbtype As Type
                    dbtype = dr.GetFieldType(max_fields)
                    ' DateTime columns get a calendar control; all other types get a 250x20 text
                    ' box.
                    If dbtype Is GetType(System.DateTime) Then
                        thing = New MyJanusCalendar
                    Else
                        thing = New TextBox
                        thing.Width = labelwidth
                        thing.Height = labelheight
                    End If
                    thing.Name = dr.GetName(max_fields)
                    thing.Text = ""
                    thing.Left = left + firstcell
                    thing.Top = top
                    Container.Controls.Add(thing)
                    ' Keys must be unique: a repeated alias, or a second call on the same form,
                    ' makes Collection.Add throw, and the Catch below reports it.
                    ht.Add(thing, thing.Name)
                    top = top + abstand
                Next

            End If

            dr.Close()
        Catch e As System.Exception
            MsgBox(sql & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: create fields")
        End Try
    End Sub

    Public Sub fill_fields(ByVal id As Object)
        Dim i As Integer
        Dim dr As OleDbDataReader
        Dim sql_ As String
        Try
            ' An id of 0 means there is no record to load, so the fields stay empty.
            If id = 0 Then
                Exit Sub
            End If

            ' Returns early if create_fields produced no controls.
            If ht.Count = 0 Then
                Exit Sub
            End If
            Dim firstcell As Integer = 100

            sql_ = sql & " where id = " & id
            dr = db_functions.sql_query(sql_, dr)
            Dim thing As Object
            Do While dr.Read()
                For i = 1 To dr.FieldCount - 1
                    ' Looks up the control by the column name the reader returns, which matches
                    ' the key create_fields used because both come from the same select.
                    thing = ht.Item(dr.GetName(i))
                    If TypeOf thing Is Janus.Windows.CalendarCombo.CalendarCombo Then
                        Dim dt_ As MyJanusCalendar
                        dt_ = thing
                        Dim tx As Object
                        tx = dr.GetValue(i)
                        If tx Is System.DBNull.Value Then
                            ' DateTime.MinValue stands for an empty date; build_array turns it
                            ' back into DBNull, so a null date survives an update unchanged.
                            dt_.Value = DateTime.MinValue
                        Else
                            dt_.Value = CDate(tx)
                        End If
                    Else
                        ' DBNull.Value.ToString gives an empty string, so null text columns show
                        ' as empty boxes.
                        thing.Text = dr.GetValue(i).ToString
                    End If
                Next
            Loop
            dr.Close()
        Catch e As System.Exception
            MsgBox(sql_ & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: fill fields")
        End Try
    End Sub

    Public Sub add_new_record()
        Try
            Dim arr As New ArrayList
            Call build_array(arr)
            save_failed = Not db_functions.AddNew_Record(table, arr)
        Catch e As System.Exception
            save_failed = True
            MsgBox(table & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: add new record")
        End Try
    End Sub

    ''' <summary>
    ''' Values are added in ht order, which is the select's column order without ID. Empty text
    ''' boxes add an empty string, not DBNull; only calendar controls can produce DBNull.
    ''' </summary>
    Private Sub build_array(ByVal arr As ArrayList)
        Dim obj As Object
        For Each obj In ht
            Dim str As String
            If TypeOf obj Is Janus.Windows.CalendarCombo.CalendarCombo Then
                Dim dat As MyJanusCalendar
                dat = obj
                ' MinValue is the empty-date marker set by fill_fields or left by the control, and
                ' it is stored as DBNull.
                If dat.Value = DateTime.MinValue Then
                    arr.Add(DBNull.Value)
                Else
                    arr.Add(dat.Value)
                End If
            Else
                str = obj.text
                arr.Add(str)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the values for row id. A False return or an exception sets save_failed, which keeps
    ''' the form open in cmd_ok_Click.
    ''' </summary>
    Public Sub update_entry(ByVal id As Integer)
        Try
            Dim arr As New ArrayList
            Call build_array(arr)
            save_failed = Not db_functions.Update_Record(table, arr, id)
        Catch e As System.Exception
            save_failed = True
            MsgBox(table & vbCr & id & vbCr & e.Message & vbCr & e.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: update record")
        End Try
    End Sub

End Class
