' Holds application-wide state in one module: connection strings and a single shared database
' connection, paths under the common application data folder, SQL select-list fragments with
' display aliases, and user message texts. New_Connection builds the Jet connection strings from
' the database paths and reopens the shared connection, so code that reads connstring or
' access_connection depends on it having run. A marker file named by Updating_File_Name
' coordinates processes: Lock_Updating_File creates and holds it, Unlock_Updating_File releases
' it, and Is_Database_Updating reports an update while another process keeps it open. Grid layouts
' are saved and loaded as text files, and reports are checked for text boxes bound to the patient
' or doctor aliases.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Module WSS
    ''' <summary>
    ''' These info objects are created once when the module is first used and shared by all code
    ''' that reads the module's fields.
    ''' </summary>
    Public WSF As F_info = New F_info
    Public WSC As CR_info = New CR_info
    Public TXB As TXB_info = New TXB_info
    Public MinID = 3000
    Public BEN As BEN_info = New BEN_info
    Public UPD As UPD_info = New UPD_info
    Public STA As stammdaten_Info = New stammdaten_Info
    Public THIS_BENUTZER_ID As Integer = 16
    Public intern_use As Boolean = False
    Public demo_version As Boolean = True

    Public Const max_berichte As Integer = 50
    
    Public THIS_AUTHOR_ID As Integer = 1
    Public Img_Watermark As System.Drawing.Bitmap
    Public stampante As PrinterSettings = New PrinterSettings()
    Public Updating_File_Stream As IO.FileStream
    Public Updating_File_Name As String
    Public Update_OK As Boolean
    Public QuitLicense As Boolean
    Public Current_License_Code As String
 
    ''' <summary>
    ''' Every other path here is built from this folder, so the database, config and report
    ''' locations all move together if it changes.
    ''' </summary>
    Public AppPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\Starke Berichte"
    Public AccessDB As String = AppPath + "\DB\DATABASE.MDB"
    Public UpdateDB As String = AppPath + "\DB\UPDATE.MDB"
    Public Update_Possible As Boolean = False
    Public access_connstring As String
    Public update_connstring As String
    ''' <summary>
    ''' This initializer runs while access_connstring is still Nothing, so connstring stays Nothing
    ''' until New_Connection or set_connstring assigns it.
    ''' </summary>
    Public connstring As String = access_connstring
    Public access_connection As OleDbConnection = New OleDbConnection
    ''' <summary>
    ''' Select-list fragment that gives each patient column a readable alias. The last four columns
    ''' join fields with +, which in Jet SQL yields Null when any part is Null. The date is
    ''' formatted as day, month and four-digit year separated by dots.
    ''' </summary>
    Public sel_patient As String = "T_PATIENTS.anredekurz as [Anredekurz Patient], " & _
                                    "T_PATIENTS.anredelang as [Anredelang Patient], " & _
                                    "T_PATIENTS.name as [Name Patient], " & _
                                    "T_PATIENTS.vorname as [Vorname Patient], " & _
                                    "T_PATIENTS.zusatz as [Zusatz Patient], " & _
                                    "Format(T_PATIENTS.datum,'dd.mm.yyyy') as [Geburtsdatum Patient]," & _
                                    "T_PATIENTS.strasse as [Straße Patient], " & _
                                    "T_PATIENTS.ort as [Ort Patient], " & _
                                    "T_PATIENTS.plz as [Plz Patient], " & _
                                    "T_PATIENTS.land as [Land Patient]," & _
                                    "T_PATIENTS.tel as [Telefon Patient], " & _
                                    "T_PATIENTS.firma as [Firma Patient], " & _
                                    "T_PATIENTS.mobil as [Mobil Patient], " & _
                                    "T_PATIENTS.fax as [Fax Patient], " & _
                                    "T_PATIENTS.email as [E-Mail Patient], " & _
                                    "T_PATIENTS.web as [Web Patient] " & _
                                    ",T_PATIENTS.name + ', ' + T_PATIENTS.vorname as [Name Patient, Vorname Patient] " & _
                                    ",T_PATIENTS.vorname + ' ' + T_PATIENTS.name as [Vorname Patient Name Patient] " & _
                                    ",T_PATIENTS.anredekurz + ' ' + T_PATIENTS.vorname + ' ' + T_PATIENTS.name as [Anrede Patient Vorname Patient Name Patient] " & _
                                    ",T_PATIENTS.plz + ' ' + T_PATIENTS.ort as [Plz Patient Ort Patient]"

    ''' <summary>
    ''' Same doctor columns as sel_doctor but under the older alias suffix; rpt_has_doctor searches
    ''' both lists so reports bound to either alias set are recognised.
    ''' </summary>
    Public sel_doctor_old As String = "T_DOCTORS.anredekurz as [Anredekurz Arzt], " & _
                                        "T_DOCTORS.anredelang as [Anredelang Arzt], " & _
                                        "T_DOCTORS.name as [Name Arzt], " & _
                                        "T_DOCTORS.vorname as [Vorname Arzt], " & _
                                        "T_DOCTORS.zusatz as [Zusatz Arzt]," & _
                                        "T_DOCTORS.strasse as [Straße Arzt], " & _
                                        "T_DOCTORS.ort as [Ort Arzt], " & _
                                        "T_DOCTORS.plz as [Plz Arzt], " & _
                                        "T_DOCTORS.land as [Land Arzt]," & _
                                        "T_DOCTORS.tel as [Telefon Arzt], " & _
                                        "T_DOCTORS.firma as [Firma Arzt], " & _
                                        "T_DOCTORS.mobil as [Mobil Arzt], " & _
                                        "T_DOCTORS.fax as [Fax Arzt], " & _
                                        "T_DOCTORS.email as [E-Mail Arzt], " & _
                                        "T_DOCTORS.web as [Web Arzt] " & _
                                        " ,T_DOCTORS.titel as [Titel Arzt] " & _
                                        ", T_DOCTORS.fachrichtung as [Fachrichtung Arzt] " & _
                                        ",T_DOCTORS.name + ', ' + T_DOCTORS.vorname as [Name Arzt, Vorname Arzt] " & _
                                        ",T_DOCTORS.vorname + ' ' + T_DOCTORS.name as [Vorname Arzt Name Arzt] " & _
                                        ",T_DOCTORS.anredekurz + ' ' + T_DOCTORS.vorname + ' ' + T_DOCTORS.name as [Anrede Arzt Vorname Arzt Name Arzt] " & _
                                        ",T_DOCTORS.plz + ' ' + T_DOCTORS.ort as [Plz Arzt Ort Arzt]"

    Public sel_doctor As String = "T_DOCTORS.anredekurz as [Anredekurz Empfänger], " & _
                                        "T_DOCTORS.anredelang as [Anredelang Empfänger], " & _
                                        "T_DOCTORS.name as [Name Empfänger], " & _
                                        "T_DOCTORS.vorname as [Vorname Empfänger], " & _
                                        "T_DOCTORS.zusatz as [Zusatz Empfänger]," & _
                                        "T_DOCTORS.strasse as [Straße Empfänger], " & _
                                        "T_DOCTORS.ort as [Ort Empfänger], " & _
                                        "T_DOCTORS.plz as [Plz Empfänger], " & _
                                        "T_DOCTORS.land as [Land Empfänger]," & _
                                        "T_DOCTORS.tel as [Telefon Empfänger], " & _
                                        "T_DOCTORS.firma as [Firma Empfänger], " & _
                                        "T_DOCTORS.mobil as [Mobil Empfänger], " & _
                                        "T_DOCTORS.fax as [Fax Empfänger], " & _
                                        "T_DOCTORS.email as [E-Mail Empfänger], " & _
                                        "T_DOCTORS.web as [Web Empfänger] " & _
                                        " ,T_DOCTORS.titel as [Titel Empfänger] " & _
                                        ", T_DOCTORS.fachrichtung as [Fachrichtung Empfänger] " & _
                                        ",T_DOCTORS.name + ', ' + T_DOCTORS.vorname as [Name Empfänger, Vorname Empfänger] " & _
                                        ",T_DOCTORS.vorname + ' ' + T_DOCTORS.name as [Vorname Empfänger Name Empfänger] " & _
                                        ",T_DOCTORS.anredekurz + ' ' + T_DOCTORS.vorname + ' ' + T_DOCTORS.name as [Anrede Empfänger Vorname Empfänger Name Empfänger] " & _
                                        ",T_DOCTORS.plz + ' ' + T_DOCTORS.ort as [Plz Empfänger Ort Empfänger]"

    Public sel_benutzer As String = "T_BENUTZER.NAME AS [Benutzername]"
    Public sel_betreff As String = "T_CROSS.BETREFF AS [Betreff]"
    Public sel_datum As String = "Format(T_CROSS.datum,'dd.mm.yyyy') AS [Berichtdatum]"
    ''' <summary>
    ''' Ends with a backslash, so a report file name can be appended directly.
    ''' </summary>
    Public report_path = AppPath & "\Reports\"
    Public rep_table As String
    ''' <summary>
    ''' Points connstring at a SQL Server catalog with Windows integrated authentication;
    ''' access_connection and its connection string are left unchanged.
    ''' </summary>
    Public Sub set_connstring()
        connstring = "Provider=SQLOLEDB.1;Persist Security Info=False;Integrated Security=SSPI;data source=sqlhost.example;Initial Catalog=pubs;"
    End Sub

    Public Enum rep_field
        textbox = 1
        checkbox = 2
        label = 3
    End Enum

    Public Const ProductName As String = "StarkeBerichte"
    
    Public Const msg0 As String = "Der Bearbeitungsstatus wird auf dem Ausdruck vermerkt. " & _
      "Sie können den Status automatisch mit dem Ausdruck ändern."

    Public Const msg1 As String = "Dieser Bericht ist noch in Bearbeitung." & vbCr & _
       "Der Bearbeitungsstatus wird auf dem Ausdruck vermerkt. " & _
       "Sie können den Status automatisch mit dem Ausdruck ändern."

    Public Const msg2 As String = "Dieser Bericht ist noch nicht freigegeben." & vbCr & _
      "Der Bearbeitungsstatus wird auf dem Ausdruck vermerkt. " & _
      "Sie können den Status automatisch mit dem Ausdruck ändern."

    Public Const msg4 As String = "Wollen Sie diesen bereits archivierten Bericht wirklich erneut drucken?"
    Public Const nfb_msg As String = "Nicht freigegebene Berichte können nicht gedruckt werden."
    Public Const ben_freigeben_msg As String = "Sie verfügen nicht über die Berechtigung Berichte freizugeben."
    Public sp1_splitposition As Integer = 469
    Public sp2_splitposition As Integer = 629
    Public g_modified As Boolean
    Public g_saved As Boolean
    Public spellcheck As Boolean
    Public gridroot As Boolean = True
    Public table_changed As Boolean
    Public pat_icon, doc_icon, txb_icon As System.Drawing.Icon
    Public node_status() As Integer = {Color.Black.ToArgb, Color.Green.ToArgb, _
                                       Color.Blue.ToArgb}
    Public memoPath As String
    Public saveAs As Boolean

    ''' <summary>
    ''' Closes the shared connection if it is open, rebuilds both connection strings from AccessDB
    ''' and UpdateDB, and reopens it. On failure with Force_Return False a message box is shown and
    ''' the function falls off its end, which still returns False for a Boolean function.
    ''' </summary>
    Public Function New_Connection(Optional ByVal Force_Return As Boolean = False) As Boolean
        Try
            If access_connection.State = ConnectionState.Open Then access_connection.Close()
            access_connstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessDB & _
            ";Jet OLEDB:Database Password=<DATABASE_PASSWORD>;"
            update_connstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UpdateDB & _
            ";Jet OLEDB:Database Password=<DATABASE_PASSWORD>;"
            ' Keeps connstring in step with the connection actually opened, undoing any earlier
            ' set_connstring.
            connstring = access_connstring
            access_connection.ConnectionString = access_connstring
            access_connection.Open()
            Return True
        Catch ex As Exception
            If Force_Return Then
                Return False
            Else
                MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Critical)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Serialises the grid layout to memory first, then writes it to config\&lt;datei&gt;.txt under
    ''' AppPath, overwriting an existing file; the config folder must already exist or the error
    ''' message is shown.
    ''' </summary>
    Public Sub save_grid_layout(ByRef grid As Janus.Windows.GridEX.GridEX, ByVal datei As String)
        Try
            Dim fs As IO.FileStream
            Dim MS As New IO.MemoryStream
            grid.SaveLayoutFile(MS)
            ' The error message shows the full path only when the failure happens after this
            ' reassignment; earlier it shows the bare name.
            datei = AppPath & "\config\" & datei & ".txt"
            fs = New IO.FileStream(datei, IO.FileMode.Create)
            MS.WriteTo(fs)
            fs.Close()
            MS.Close()
        Catch ex As Exception
            MsgBox(datei & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Grid Layout speichern")
        End Try
    End Sub

    ''' <summary>
    ''' Applies a layout written by save_grid_layout under the same name; a missing file leaves the
    ''' grid's current layout untouched.
    ''' </summary>
    Public Sub load_grid_layout(ByRef grid As Janus.Windows.GridEX.GridEX, ByVal datei As String)

        datei = AppPath & "\config\" & datei & ".txt"
        ' Dir returns an empty string when the file does not exist, so nothing is loaded and no
        ' error is shown.
        If Dir(datei) = "" Then Exit Sub
        Try
            Using fs As New IO.FileStream(datei, IO.FileMode.Open)
                grid.LoadLayoutFile(fs)
            End Using
        Catch ex As Exception
            MsgBox(datei & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Grid Layout laden")
        End Try
    End Sub

    ''' <summary>
    ''' The current process counts itself, so one running copy gives a length of 1 and the result
    ''' stays False; only a second copy makes it True.
    ''' </summary>
    Public Function IsRunningInstance() As Boolean
        ' The Function  returns True if another instance of the process is running
        Dim l As Integer
        IsRunningInstance = False
        l = Process.GetProcessesByName("starke berichte").Length
        If l > 1 Then
            IsRunningInstance = True
        End If
    End Function

    Public Function File_Can_Be_Locked(ByVal The_File As String) As Boolean
        Try
            ' Opening for read-write fails while another process holds the file open for writing,
            ' which is how a held marker file is detected.
            Using TestStream As New IO.FileStream(The_File, IO.FileMode.Open)
                ' Locking and at once unlocking the first 100 bytes checks that no other process
                ' holds a lock on that range; locking past the end of a short file is allowed.
                TestStream.Lock(0, 100)
                TestStream.Unlock(0, 100)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updating_File_Name must be set first. The file is created or truncated, and the stream stays
    ''' open in Updating_File_Stream so that the lock lasts until Unlock_Updating_File runs.
    ''' </summary>
    Public Function Lock_Updating_File() As Boolean
        Try
            Updating_File_Stream = New IO.FileStream(Updating_File_Name, IO.FileMode.Create)
            Updating_File_Stream.Lock(0, 100)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Must follow a successful Lock_Updating_File on the same stream; if the stream was never
    ''' opened the call throws and the result is False.
    ''' </summary>
    Public Function Unlock_Updating_File() As Boolean
        Try
            Updating_File_Stream.Unlock(0, 100)
            Updating_File_Stream.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Is_Database_Updating() As Boolean
        'True, wenn Datenbank wird aktualisiert
        Try
            ' If the marker file cannot be locked because another process holds it, the result is
            ' True. Otherwise a leftover marker is deleted and the result is False.
            If Dir(Updating_File_Name) = "" Then Return False
            If Not File_Can_Be_Locked(Updating_File_Name) Then Return True
            Kill(Updating_File_Name)
            Return False
        Catch
            ' Any error, for example Kill failing on a file another process has just opened, is
            ' treated as an update still in progress.
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Returns True when a report text box is bound to a patient alias or column; otherwise the
    ''' function has no declared type and no other return, so it yields Nothing.
    ''' </summary>
    Public Function rpt_has_patient(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        If search_field(rpt, sel_patient) Then
            Return True
        End If
    End Function
    Public Function rpt_has_doctor(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        ' Both doctor lists are joined into one search text, so a match against either alias
        ' suffix counts.
        If search_field(rpt, sel_doctor & " , " & sel_doctor_old) Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Walks every section and every control of the report and stops at the first text box whose
    ''' DataField occurs in the SQL text; without a match it returns Nothing.
    ''' </summary>
    Public Function search_field(ByVal rpt As DataDynamics.ActiveReports.ActiveReport, ByVal sql As String)
        For Each sec As DataDynamics.ActiveReports.Section In rpt.Sections
            For Each ctl As DataDynamics.ActiveReports.ARControl In sec.Controls
                ' Only text boxes are tested; other control types are ignored even if bound to a
                ' field.
                If TypeOf ctl Is DataDynamics.ActiveReports.TextBox And ctl.DataField IsNot Nothing And ctl.DataField <> "" Then
                    ' InStr matches anywhere in the SQL text, case-sensitively, so a DataField
                    ' that equals only part of an alias or a column name also counts. An empty
                    ' DataField is skipped, because InStr returns 1 for an empty search string.
                    If InStr(sql, ctl.DataField, CompareMethod.Binary) Then
                        Return True
                    End If
                End If
            Next
        Next
    End Function
End Module
