Imports System.Data.SqlClient

Public Class frm_fachbereich

    '''******************************************************************************************************************
    '''                         F R M    F A C H B E R E I C H  ->   HIER WIRD EIN FACHBEREICH GEPFLEGT
    '''                         diese Formular kann wahlweise zum anlegen oder auch zur bearbeitung eines fachbereichs dienen

    '''*****************************************************************************************************************


    Public id As Integer
    ''' <summary>
    ''' Set before showing the form: True skips loading and inserts a new record on OK, False loads
    ''' and updates the row given by id.
    ''' </summary>
    Public neu As Boolean
    ''' <summary>
    ''' The select statements in this class name the same table literally, so a rename must change
    ''' them too.
    ''' </summary>
    Private Const TABLE As String = "T_FACHBEREIT"
    Private save_failed As Boolean

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie benutzerdefinierte Initialisierung nach dem InitializeComponent() Aufruf hinzu.

    End Sub


    'FORM Stammdaten LADEN

    Sub stammdaten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sql As String = "select * from T_FACHBEREIT where id = " & id

        If neu = True Then
            Me.Text = "Unbenannt - Fachbereich"
        Else : fill_fields(sql)
            ' Runs after fill_fields so the caption shows the loaded title.
            Me.Text = "Fachbereich: " & txt_title.Text
        End If

    End Sub

    ' Datensatz anlegen oder speichern

    Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        'wenn beim click des OK buttons kein titel angegeben wurde

        If Trim(txt_title.Text) = "" Then
            MsgBox("Feld Titel ist leer", MsgBoxStyle.Exclamation)
            ' Leaving here keeps the dialog open for correction; a title of only spaces counts as
            ' empty.
            Exit Sub
        End If

        save_failed = False
        If neu = True Then
            add_new_record()
        Else
            update_entry(Me.id)
        End If

        ' add_new_record and update_entry catch their own errors and show a message; after a
        ' failed save the dialog stays open so the input is kept.
        If save_failed Then
            Exit Sub
        End If
        Close()
    End Sub


    Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Close()
    End Sub

    '''***************************************************************************************************************
    ''' neuen Datensatz anlegen
    '''***************************************************************************************************************

    Sub add_new_record()

        Try
            Dim arr As New ArrayList
            ' With True the list is ID, title, description.
            build_array(arr, True)
            save_failed = Not AddNew_Generic_Record(TABLE, arr, False)

        Catch ex As Exception
            save_failed = True
            MsgBox(TABLE & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: add new record")
        End Try

    End Sub

    '''********************************************************************************************************************************
    ''' Eintrag speichern
    '''*********************************************************************************************************************************

    Sub update_entry(ByVal id As Integer)
        Try
            Dim arr As New ArrayList
            ' Without the flag the list is only title and description; the row is chosen by the id
            ' passed separately.
            build_array(arr)
            save_failed = Not Update_Record(TABLE, arr, id)

        Catch ex As Exception
            save_failed = True
            MsgBox(TABLE & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: update record")
        End Try
    End Sub


    '''***************************************************************************************************************
    ''' ARRAY für spätere weitergabe an allgemeine update/insert records function bauen -> true wenn neue record
    ''' bei neuem record wird als parameter nummer 1 die neue ID ermittelt
    '''***************************************************************************************************************

    Sub build_array(ByVal arr As ArrayList, Optional ByVal new_record As Boolean = False)

        ' This local hides the form's id field; the new ID is a Long here, not an Integer.
        Dim id As Long

        If new_record = True Then

            Dim sql As String = "select MAX(ID) from T_FACHBEREIT"
            id = get_new_id(sql)
            arr.Add(id) 'ID für neuen RECORD
        End If



        ' Title then description, in this order for both insert and update lists.
        arr.Add(txt_title.Text)
        arr.Add(txt_desc.Text)

    End Sub

    '''*****************************************************************************************************************
    ''' Die Formular-elemente befüllen
    '''*****************************************************************************************************************

    Sub fill_fields(ByVal sql As String)
        Dim reader As OleDb.OleDbDataReader

        Try
            ' An id of 0 loads nothing and leaves both text boxes empty.
            If Me.id = 0 Then
                Exit Sub
            End If
            reader = sql_query(sql, reader)
            ' If several rows match, the last one wins; with no row the fields stay empty.
            Do While reader.Read
                txt_title.Text = reader("title").ToString
                txt_desc.Text = reader("description").ToString
            Loop
        Catch ex As Exception
            MsgBox(sql & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: frm_select: fill fields")
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub


End Class
