Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDatenbank
    ''' <summary>
    ''' Creates a unique temp folder on each call and builds DATABASE.MDB there from the schema.sql
    ''' next to the test binaries. It then points the program's shared paths at that folder and
    ''' opens a new connection. The file path is returned so callers can place sibling files beside
    ''' it.
    ''' </summary>
    Public Function Neue_Datenbank() As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "eud_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ordner)
        Dim datei As String = Path.Combine(ordner, "DATABASE.MDB")
        Sqlite(datei, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB", "schema.sql")))
        WSS.AppPath = ordner
        WSS.AccessDB = datei
        WSS.UpdateDB = Path.Combine(ordner, "UPDATE.MDB")
        ' Runs after all three paths are set, so the new connection is made with them.
        WSS.New_Connection(True)
        Return datei
    End Function

    ''' <summary>
    ''' Feeds sql to the sqlite3 command-line program on standard input. Closing the input ends its
    ''' session, so WaitForExit can return. sqlite3 must be found on the PATH.
    ''' </summary>
    Public Sub Sqlite(ByVal datei As String, ByVal sql As String)
        Dim psi As New ProcessStartInfo("sqlite3", """" & datei & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(sql)
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
    End Sub

    ' Runs sql on the program's connection with werte as its ? parameters; returns the first value as text.
    Public Function Abfrage(ByVal sql As String, ByVal ParamArray werte() As Object) As String
        ' Goes through the common DbConnection base, so the same code works whatever provider
        ' access_connection is. Parameters are added unnamed, in the order of werte, to match the
        ' ? markers.
        Dim cmd As Common.DbCommand = CType(access_connection, Common.DbConnection).CreateCommand()
        cmd.CommandText = sql
        For Each wert As Object In werte
            Dim parameter As Common.DbParameter = cmd.CreateParameter()
            parameter.Value = wert
            cmd.Parameters.Add(parameter)
        Next
        Dim ergebnis As Object = cmd.ExecuteScalar()
        ' When there is no result row, the caller gets Nothing rather than text.
        If ergebnis Is Nothing Then Return Nothing
        Return ergebnis.ToString()
    End Function

    ''' <summary>
    ''' Looks up a private instance field by name. GetField returns Nothing when the type declares
    ''' no such field.
    ''' </summary>
    Public Function Feld(ByVal typ As Type, ByVal name As String) As Reflection.FieldInfo
        Return typ.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    ' Gives a file dialog text as file name, fills an input box with text and accepts it, presses the button
    ' captioned text in a program dialog, closes message boxes.
    Public Function Antwort(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   ' Message boxes and the file dialog's host are recognised only by type name. A
                   ' plain Form is taken to be an input box holding exactly one TextBox.
                   If f.GetType().Name = "MessageBoxForm" Then
                       f.Close()
                   ElseIf f.GetType().Name = "DialogForm" Then
                       ' The file dialog object is read from the host's owner field. Its private
                       ' file name box is then filled and its open/save button pressed.
                       Dim dlg As Object = Feld(f.GetType(), "owner").GetValue(f)
                       CType(Feld(GetType(FileDialog), "fileNameComboBox").GetValue(dlg), ComboBox).Text = text
                       CType(Feld(GetType(FileDialog), "openSaveButton").GetValue(dlg), Button).PerformClick()
                   ElseIf f.GetType() Is GetType(Form) Then
                       f.Controls.OfType(Of TextBox)().Single().Text = text
                       f.AcceptButton.PerformClick()
                   Else
                       For Each c As Control In f.Controls
                           ' An empty text presses no button, so the dialog stays open.
                           If TypeOf c Is Button AndAlso text <> "" AndAlso c.Text = text Then CType(c, Button).PerformClick()
                       Next
                   End If
               End Sub
    End Function

    ''' <summary>
    ''' Invokes a public or private instance method by name. If no method has that name, GetMethod
    ''' returns Nothing and the call fails.
    ''' </summary>
    Public Function Aufruf(ByVal obj As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(obj, args)
    End Function

    ' Runs aktion while a timer takes every modal dialog: notes a message box's text, then hands the dialog
    ' to antwort or else closes it (noting the type of any other dialog). Returns the notes.
    Public Function Mit_Dialogen(ByVal aktion As Action, Optional ByVal antwort As Action(Of Form) = Nothing) As List(Of String)
        Dim gesehen As New List(Of String)
        ' A Windows Forms timer ticks through the message loop, which a modal dialog keeps
        ' pumping, so the handler can run while aktion is blocked.
        Dim uhr As New Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 ' OpenForms is copied first because closing a form inside the
                                 ' loop changes that collection.
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     If Not f.Modal Then Continue For
                                     ' A form with a private msgbox_text field counts as a message
                                     ' box, and its text is noted.
                                     Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                     If text IsNot Nothing Then
                                         gesehen.Add(text.GetValue(f))
                                     ElseIf antwort Is Nothing Then
                                         gesehen.Add(f.GetType().Name)
                                     End If
                                     If antwort Is Nothing Then f.Close() Else antwort(f)
                                 Next
                             End Sub
        uhr.Start()
        Try
            aktion()
        Finally
            ' Disposing the timer in Finally stops it even when aktion throws.
            uhr.Dispose()
        End Try
        Return gesehen
    End Function
End Module
