' Edits one patient row of T_PATIENTS: callers set id and neu before showing the form, and Load
' either clears it for a new entry or reads the row into the text boxes. OK validates the required
' fields, then saves through add_new_record or update_entry. Both save methods build the same
' ordered value list in build_array and report failure through the shared save_failed flag, which
' OK checks before closing. A new entry whose name, first name and date match an existing row
' reactivates that row instead of inserting a duplicate. The midnight date literal stands for an
' empty date throughout.
Partial Public Class frm_patients
    Inherits System.Windows.Forms.Form

    Public id As Integer
    Public neu As Boolean

    Private Const TABLE As String = "T_PATIENTS"

    ''' <summary>
    ''' Set by the save methods and read by the OK handler to decide whether the form may close.
    ''' </summary>
    Private save_failed As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub stammdaten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Built before the branch but only used when editing an existing record.
        Dim sql As String = "select * from T_PATIENTS where id = " & id

        If neu Then
            Me.Text = "Unbenannt - Patient"
            ' Clearing the text leaves the date unset for a new patient.
            Me.calendar.Text = ""
        Else
            fill_fields(sql)
            ' The title is taken from the boxes just filled, so it must come after fill_fields.
            Me.Text = "Patient: " & txt_vorname.Text & ", " & txt_name.Text
        End If

    End Sub

    Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click

        If Trim(txt_name.Text) = "" Then
            MsgBox("Feld Name ist leer", MsgBoxStyle.Exclamation)
            Return
        End If

        If Trim(txt_vorname.Text) = "" Then
            MsgBox("Feld Vorname ist leer", MsgBoxStyle.Exclamation)
            Return
        End If

        If Trim(txt_telefon.Text) = "" Then
            MsgBox("Feld Telefon ist leer", MsgBoxStyle.Exclamation)
            Return
        End If

        ' Cleared on every click so a failure from an earlier attempt does not keep the form open
        ' after a later successful save.
        save_failed = False
        If neu Then
            add_new_record()
        Else
            update_entry(id)
        End If


        ' Save errors are shown inside the save methods; the form stays open when saving failed.
        If save_failed Then Return
        Me.Close()

    End Sub

    Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click


        Me.Close()

    End Sub

    Sub add_new_record()

        Try
            Dim arr As ArrayList
            ' This local id shadows the form's id field and holds the ID of a matching row, if
            ' Record_Exists finds one.
            Dim id As String = CStr(Record_Exists())

            If Not IsNothing(id) Then
                ' A matching patient is reactivated by setting AKTIV to 1 rather than inserted a
                ' second time.
                Dim sql As String = "Update " & TABLE & " SET AKTIV = 1 where ID = " & id
                sql_cmd(sql, False)
                Return
            End If

            arr = New ArrayList()
            build_array(arr, True)
            save_failed = Not AddNew_Generic_Record(TABLE, arr, False)
        Catch ex As Exception
            save_failed = True
            MsgBox("T_PATIENTS" & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: add new record")
        End Try

    End Sub

    Function Record_Exists() As Object
        Dim sql As String

        ' Single quotes are doubled so a name containing an apostrophe stays a valid SQL string
        ' literal.
        sql = "select ID from " & TABLE & " where name = '" & Replace(Trim(txt_name.Text), "'", "''") & "'"
        sql = sql & " AND vorname = '" & Replace(Trim(txt_vorname.Text), "'", "''") & "'"
        ' The midnight literal is the value treated as no date, so the lookup matches rows with a
        ' NULL datum instead of comparing dates.
        If Me.calendar.Value = #12:00:00 AM# Then
            sql = sql & " AND datum IS NULL"
        Else
            sql = sql & " AND datum = cdate('" & Me.calendar.Value & "')"
        End If

        Return one_shot_query(sql, False)

    End Function

    Sub update_entry(ByVal id As Integer)
        Try
            Dim arr As New ArrayList()
            build_array(arr, False)
            save_failed = Not Update_Record(TABLE, arr, id)
        Catch ex As Exception
            save_failed = True
            MsgBox("T_PATIENTS" & vbCr & id & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: update record")
        End Try


    End Sub

    ''' <summary>
    ''' Appends values in a fixed order: for a new record a generated ID first, then the sixteen
    ''' form fields, then the constant 1, giving 18 items; an update gets the same list without the
    ''' ID, 17 items.
    ''' </summary>
    Sub build_array(ByVal arr As ArrayList, Optional ByVal new_record As Boolean = False)

        If new_record Then
            Dim new_id As Long
            Dim sql As String = "SELECT Max(ID) FROM T_PATIENTS"
            ' The new ID is derived by get_new_id from the current maximum ID in the table.
            new_id = get_new_id(sql)
            arr.Add(new_id)
        End If

        arr.Add(txt_anredekurz.Text)
        arr.Add(txt_anredelang.Text)

        arr.Add(txt_name.Text)
        arr.Add(txt_vorname.Text)
        arr.Add(txt_zusatz.Text)
        ' An unset date is stored as DBNull so the column stays empty, matching the IS NULL test
        ' in Record_Exists.
        If Me.calendar.Value = #12:00:00 AM# Then
            arr.Add(DBNull.Value)
        Else
            arr.Add(Me.calendar.Value)
        End If
        arr.Add(txt_addresse.Text)
        arr.Add(txt_ort.Text)
        arr.Add(txt_plz.Text)

        arr.Add(txt_land.Text)
        arr.Add(txt_telefon.Text)
        arr.Add(txt_praxis.Text)
        arr.Add(txt_mobil.Text)
        arr.Add(txt_fax.Text)
        arr.Add(txt_email.Text)
        arr.Add(txt_web.Text)

        arr.Add(1)

    End Sub

    Sub fill_fields(ByVal sql As String)

        Dim rs As OleDb.OleDbDataReader = Nothing

        Try
            ' ID 0 means there is no stored row, so the boxes keep their defaults.
            If id = 0 Then Return

            rs = sql_query(sql, rs)

            ' Each row read overwrites the boxes, so if several rows match, the last one wins.
            While rs.Read()

                txt_anredekurz.Text = rs("anredekurz").ToString()
                txt_anredelang.Text = rs("anredelang").ToString()
                txt_name.Text = rs("name").ToString()
                txt_vorname.Text = rs("vorname").ToString()
                txt_zusatz.Text = rs("zusatz").ToString()
                If rs("datum") Is DBNull.Value Then
                    Me.calendar.Text = ""
                Else
                    Me.calendar.Value = CDate(rs("datum"))
                End If

                txt_addresse.Text = rs("strasse").ToString()
                txt_ort.Text = rs("ort").ToString()
                txt_plz.Text = rs("plz").ToString()
                txt_land.Text = rs("land").ToString()
                txt_telefon.Text = rs("tel").ToString()
                txt_praxis.Text = rs("firma").ToString()
                txt_mobil.Text = rs("mobil").ToString()
                txt_fax.Text = rs("fax").ToString()
                txt_email.Text = rs("email").ToString()
                txt_web.Text = rs("web").ToString()

            End While

            rs.Close()

        Catch ex As Exception
            MsgBox(sql & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: fill fields")
        Finally
            ' Closes the reader when an exception skipped the Close above; the IsClosed check
            ' avoids closing it twice.
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
        End Try

    End Sub


End Class
